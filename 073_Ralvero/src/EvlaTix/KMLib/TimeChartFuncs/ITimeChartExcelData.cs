using System;
using System.Collections.Generic;
using OfficeOpenXml;

namespace EvlaTix.KMLib.TimeChartFuncs
{
    /// <summary>One row kind of the time chart's Excel output: its sheet, header and row values</summary>
    public interface ITimeChartExcelData
    {
        DateTime BeginDate { get; set; }
        DateTime EndDate { get; set; }
        int PathNo { get; set; }
        string SheetName { get; }
        List<string> HeaderStrs { get; }
        List<object> GetDataWriteData();
        bool CustomHeaderFuncEnabled { get; }
        void CreateCustomHeader(ExcelWorksheet sheet);
    }
}
