/*
 * Search condition for aggregates: a date span, sort settings, the aggregate type and, through
 * IMcIdSelectableCondition, MC-ID filtering.
 */
using System;

namespace GalleVio.AzureDb.SearchConditions.Plugin {
    public interface IAggregateSearchCondition: IMcIdSelectableCondition {
        DateTime FromDate { get; set; }
        DateTime ToDate { get; set; }
        bool Acending { get; set; }
        string SortColumn { get; set; }
        AggregateType SelectedAggregateType { get; set; }
    }
}
