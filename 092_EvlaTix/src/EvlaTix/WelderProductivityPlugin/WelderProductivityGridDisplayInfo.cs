using EvlaTix.KMLib;
using GalleVio.AzureDb;

namespace EvlaTix.WelderProductivityPlugin
{
    /// <summary>
    /// 溶接生産性分析機能 表示列: one column of the grid and the Excel summary sheet, naming the result's property it shows
    /// (or, for a cycle time column, the operation type whose average time it shows)
    /// </summary>
    internal class WelderProductivityGridDisplayInfo
    {
        public string Header { get; }
        /// <summary>The result's property (WelderProductivityResult), also the sort column's and the column chooser's key</summary>
        public string DisplayProperty { get; }
        public string Format { get; }
        /// <summary>A detail column: not in the grid, always shown in the Excel summary</summary>
        public bool IsDetail { get; }
        /// <summary>The threshold the value is coloured by, if any</summary>
        public OperationRateValueType? ValueType { get; }
        public OperationType? CycleTimeOperationType { get; }

        public WelderProductivityGridDisplayInfo(string header, string displayProperty, string format = "", bool isDetail = false,
            OperationRateValueType? valueType = null, OperationType? cycleTimeOperationType = null)
        {
            Header = header;
            DisplayProperty = displayProperty;
            Format = format;
            IsDetail = isDetail;
            ValueType = valueType;
            CycleTimeOperationType = cycleTimeOperationType;
        }
    }
}
