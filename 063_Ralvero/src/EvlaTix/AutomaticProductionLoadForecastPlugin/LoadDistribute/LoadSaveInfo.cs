/*
 * Snapshot of a load-distribute configuration together with a copy of its edit list, so a saved
 * state can later be compared with the current one. EqualsInfo first compares the configuration
 * through EqualsLoadConfig and then compares the edits.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Ralvero.Common.Data;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute
{
    internal class LoadSaveInfo : ILoadDistributeConfig
    {
        public string ScheduleId { get; set; } = "";

        public List<string> McIds { get; set; } = new List<string>();

        public List<ScheduleEditedData> EditList { get; set; }

        public DateTime SpanStart { get; set; }
        public DateTime SpanEnd { get; set; }

        public LoadSaveInfo()
        {

        }
        public LoadSaveInfo(ILoadDistributeConfig info, List<ScheduleEditedData> editedData)
        {
            this.CopyFromLoadConfig(info);
            
            // Builds a new list from each edit's CloneAndCast result, so adding to or removing
            // from the caller's list does not change this snapshot.
            this.EditList = editedData.Select(x => x.CloneAndCast<ScheduleEditedData>()).ToList();
        }

        public bool EqualsInfo(LoadSaveInfo info)
        {
            return EqualsInfo(info, info.EditList);
        }
        public bool EqualsInfo(ILoadDistributeConfig info, List<ScheduleEditedData> editedData)
        {
            // Compares edits as an unordered set: equal counts, and each own edit matches some
            // edit in the other list, in its cell and its Count.
            if(this.EqualsLoadConfig(info).Not())  return false;
            
            if(EditList.Count != editedData.Count) return false;

            // A match is not used up once found. With equal counts, lists that differ only in how
            // often an edit repeats still count as equal.
            if(EditList.All(x => editedData.Any(y => x.EqualsEditedInfo(y) && x.Count == y.Count)).Not()) return false;

            return true;
        }


        /// <summary>
        /// True when ScheduleId is null or empty; the parameterless constructor leaves it as "".
        /// </summary>
        public bool IsDefault()
        {
            return ScheduleId.IsNullOrEmpty();
        }
    }
}
