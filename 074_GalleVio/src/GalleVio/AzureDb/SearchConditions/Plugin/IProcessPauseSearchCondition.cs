/*
 * Declares a pause-record search: the same date range and sort settings as the process-end
 * condition, plus one pause-factor filter flag with its selected factors.
 */
using System;
using System.Collections.Generic;

namespace GalleVio.AzureDb.SearchConditions.Plugin
{
    public interface IProcessPauseSearchCondition : IMcIdSelectableCondition
    {
        DateTime FromDate { get; set; }
        DateTime ToDate { get; set; }
        bool Acending { get; set; }
        string SortColumn { get; set; }
        bool PauseFactorFilterEnabled { get; set; }
        List<string> SelectedPauseFactorList { get; set; }
    }
}
