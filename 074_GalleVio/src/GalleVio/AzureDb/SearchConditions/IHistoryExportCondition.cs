using System.Collections.Generic;

namespace GalleVio.AzureDb.SearchConditions
{
    /// <summary>
    /// A search over a history table that can be exported: a period, machines and a sort order,
    /// checked by Valid and turned into the WHERE conditions of the query.
    /// </summary>
    public interface IHistoryExportCondition : IDateRangeCondition, ISortableCondition, IMcIdSelectableCondition
    {
        /// <summary>False when an enabled filter has nothing selected</summary>
        bool Valid { get; }

        /// <summary>
        /// The WHERE conditions (to be joined with AND); mcIds are the machines the user may see,
        /// grouped by their data attribute.
        /// </summary>
        IList<string> GetWheres(Dictionary<SqlServerModel.DataAttributeKey, List<string>> mcIds);
    }
}
