using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.FactoryComparisonFuncs;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio.FactoryComparison;
using OfficeOpenXml;

namespace EvlaTix.FactoriesComparisonPlugin
{
    /// <summary>
    /// Writes the graph's bars to the first sheet: one row per group (or period) with its labels from the broadest level
    /// down, its running rate in percent and the hours of each operation state stacked in the bar.
    /// </summary>
    internal class FactoryComparisonExcel
    {
        public void OutPutExcel(Control owner, GraphDatas graphDatas, SearchCondition condition, string path)
        {
            var fileName = KmSaveFileDialog.ShowAndOpen(owner, "xlsx", path);
            if (fileName.IsNullOrEmpty())
            {
                return;
            }
            if (false == Skin.Progress(ResStr(1), () => ExcelEPPlus.Write(fileName, wb => Write(wb.Worksheets.First(), graphDatas, condition))))
            {
                Program.ThrowException();
            }
            Toast.Show(ResStr(2));
        }

        private static void Write(ExcelWorksheet sheet, GraphDatas graphDatas, SearchCondition condition)
        {
            var grpType = condition.DisplayGroupType;
            var opTypes = graphDatas.GetOperationTypes(condition.PowerOnOnly);
            var header = grpType.HeaderStrs().AsEnumerable().Reverse().ToList();
            header.Add(ResStr(3));
            header.AddRange(opTypes.Select(x => string.Format(ResStr(4), x.Name())));
            var rows = new List<List<object>> { header.Cast<object>().ToList() };
            foreach (var item in graphDatas)
            {
                var row = item.Key.CreateDispList(grpType, false).Cast<object>().ToList();
                var rate = item.Value.GetRunningRate(condition.PowerOnOnly);
                row.Add(rate.IsValue() ? rate * 100 : "");
                row.AddRange(opTypes.Select(x => item.Value.GetValue(x, item.Key.MajorType)).Select(x => x.IsValue() ? (object)(x / 3600) : ""));
                rows.Add(row);
            }
            for (var r = 0; r < rows.Count; r++)
            {
                for (var c = 0; c < rows[r].Count; c++)
                {
                    sheet.Cells[r + 1, c + 1].Value = rows[r][c];
                }
            }
            sheet.Cells.AutoFitColumns();
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(FactoryComparisonExcel), no);
    }
}
