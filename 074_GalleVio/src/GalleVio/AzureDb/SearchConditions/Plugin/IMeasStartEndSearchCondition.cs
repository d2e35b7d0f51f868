/*
 * Search condition for measurement start/end records: it selects a MessageType and filters by date
 * span, MC-ID and PC name, with sort settings.
 */
using System;
using System.Collections.Generic;

namespace GalleVio.AzureDb.SearchConditions.Plugin {
    public interface IMeasStartEndSearchCondition : IMcIdSelectableCondition {
        MessageType MessageType { get; set; }
        DateTime FromDate { get; set; }
        DateTime ToDate { get; set; }
        bool Acending { get; set; }
        string SortColumn { get; set; }
        bool PcNameFilterEnabled { get; set; }
        List<string> SelectedPcNameList { get; set; }
    }
}
