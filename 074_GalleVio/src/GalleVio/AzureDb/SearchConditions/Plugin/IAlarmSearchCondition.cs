/*
 * Search condition for alarms: a date span, sort settings, the MC-ID filter, and enable flags
 * paired with value lists for alarm number and alarm content.
 */
using System;
using System.Collections.Generic;

namespace GalleVio.AzureDb.SearchConditions.Plugin {
    public interface IAlarmSearchCondition: IMcIdSelectableCondition {
        DateTime FromDate { get; set; }
        DateTime ToDate { get; set; }
        bool Acending { get; set; }
        string SortColumn { get; set; }
        bool AlarmNoFilterEnabled { get; set; }
        List<string> SelectedAlarmNoList { get; set; }
        bool AlarmContentFilterEnabled { get; set; }
        List<string> SelectedAlarmContentList { get; set; }
    }
}
