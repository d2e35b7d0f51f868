using System;
using System.Linq;
using EvlaTix.KMLib;
using GalleVio.LoadViews;
using OfficeOpenXml;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;

namespace EvlaTix.KMV.Controls
{
    internal partial class OperationAggeregateViewSeq
    {
        /// <summary>Writes the sheet of the aggregate kind drawn: by period, by program, cutting by program, pause reasons (by program)</summary>
        private bool ResultOutput(ExcelOutputCommonArgs args)
        {
            var type = Result.Config.AggregateType;
            if (type.IsDayType())
                return ResultOutputDate(args, GetOutputFunc<DateTime>(args));
            if (type == LoadAggregateType.PRG)
                return ResultOutputPrg(args, GetOutputFunc<string>(args));
            if (type == LoadAggregateType.DayCutPRG || type == LoadAggregateType.PeriodCutPRG)
                return ResultOutputPrgAndDayCutOnly(args, GetOutputFunc<string>(args));
            if (type == LoadAggregateType.PauseReason)
                return ResultOutputPause(args, GetOutputFuncForPause(args));
            return ResultOutputPausePrg(args, GetOutputFuncForPause(args));
        }

        /// <summary>
        /// Row 1 the status, row 2 the states' names (then the operation rate and the production count when
        /// given), from row 3 one row a period or program: its minutes of each state, the rate in percent
        /// </summary>
        private void WriteWorkSheet<T>(ExcelWorkbook wb, ExcelOutputArgs<T> args)
        {
            var sheet = wb.Worksheets.First();
            sheet.WriteCell(1, 1, args.Status);
            var types = args.OperationType is OperationType t ? new[] { t }.ToList() : args.DataList.Values.FirstOrDefault()?.Keys.ToList() ?? CalcOperationTypes();
            for (int i = 0; i < types.Count; i++)
            {
                sheet.WriteCell(2, i + 2, types[i].Name());
                sheet.Column(i + 2).Width = 17.0;
            }
            if (args.OperationRateList != null)
                sheet.WriteCell(2, OperationRateColumn, OperationRateName + "[%]");
            if (args.VolumeCountList != null)
                sheet.WriteCell(2, VolumeCountColumn, ResStr(27));
            for (int i = 0; i < args.RowNames.Count; i++)
            {
                var row = args.RowNames[i];
                var rowNum = StartRowNum + i;
                sheet.WriteCell(rowNum, 1, row is DateTime date ? GetDateString(date) : row.ToString());
                sheet.Cells[rowNum, 1].Style.WrapText = args.WrapTitleText;
                for (int j = 0; j < types.Count; j++)
                    sheet.WriteCell(rowNum, j + 2, args.DataList[row].ValueOrDefault(types[j]));
                if (args.OperationRateList != null)
                    sheet.WriteCell(rowNum, OperationRateColumn, args.OperationRateList[row] * 100);
                if (args.VolumeCountList != null)
                    sheet.WriteCell(rowNum, VolumeCountColumn, args.VolumeCountList.ValueOrDefault(row));
            }
            sheet.Column(1).Width = 24.0;
            if (args.Common.WithoutHeader)
                sheet.DeleteRow(1);
        }
    }
}
