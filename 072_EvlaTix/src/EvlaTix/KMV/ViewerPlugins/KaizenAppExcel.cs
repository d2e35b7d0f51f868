/*
 * Fills a prepared Excel workbook with an alarm report built from the first alarm info in
 * alarmData. The report has ranked back-data tables by duration and by occurrence count, each with
 * a cumulative share. It also has a date-by-series table that the chart named GraphTotalCount is
 * rebound to, plus title, totals, worst-alarm cells and a machine picture. All writes go through
 * an AlarmExcelCellReferences created from the book, and each writer offsets rows and columns from
 * those anchor cells. WriteAlarmReport runs the steps in order.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using OfficeOpenXml;
using OfficeOpenXml.Drawing.Chart;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib;
using EvlaTix.KMV.DataSources;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.KaizenApps;
using GalleVio.AzureDb.Plugin;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.KMV.ViewerPlugins;
internal static class KaizenAppExcel
{
    /// <summary>
    /// Each property is an anchor position that the writers reach through Cell and then offset
    /// from; the set is built from the workbook passed in.
    /// </summary>
    class AlarmExcelCellReferences : EPPlusCellReferences
    {
        public EPPlusCellReference BackDataErrName { get; } = new EPPlusCellReference();
        public EPPlusCellReference BackDataErrTimeSum { get; } = new EPPlusCellReference();
        public EPPlusCellReference BackDataErrTimeRate { get; } = new EPPlusCellReference();
        public EPPlusCellReference BackDataCountErrName { get; } = new EPPlusCellReference();
        public EPPlusCellReference BackDataErrCountSum { get; } = new EPPlusCellReference();
        public EPPlusCellReference BackDataErrCountRate { get; } = new EPPlusCellReference();
        public EPPlusCellReference ReportMcImage { get; } = new EPPlusCellReference();
        public EPPlusCellReference ReportTitleDate { get; } = new EPPlusCellReference();
        public EPPlusCellReference ReportTitleMc { get; } = new EPPlusCellReference();
        public EPPlusCellReference ReportTotalAlarmCount { get; } = new EPPlusCellReference();
        public EPPlusCellReference ReportTotalAlarmRate { get; } = new EPPlusCellReference();
        public EPPlusCellReference ReportWorstAlarmName { get; } = new EPPlusCellReference();
        public EPPlusCellReference ReportWorstAlarmRate { get; } = new EPPlusCellReference();
        public EPPlusCellReference ReportWorstAlarmTime { get; } = new EPPlusCellReference();
        public EPPlusCellReference BackDataAlarmDate { get; } = new EPPlusCellReference();
        public EPPlusCellReference BackDataAlarmDateSeries { get; } = new EPPlusCellReference();
        public AlarmExcelCellReferences(ExcelWorkbook book) : base(book)
        {
        }
    }

    /// <summary>
    /// The back-data tables always fill at least this many rows. With 3 alarms, rows 0–2 hold data,
    /// rows 3–9 get a blank name and repeat the last cumulative share, and the total row sits at
    /// offset 10.
    /// </summary>
    const int MinWriteRowCount = 10;
    const string TotalChartName = "GraphTotalCount";

    public static void WriteAlarmReport(List<MachineInfo> mcs, IList<ColumnsBase> historyData,
                                        KaizenAlarmInfos alarmData, List<IAggregate> aggregates,
                                        ExcelWorkbook book, AlarmSearchCondition cond)
    {
        // Only the first entry is reported. When alarmData is empty, the default pair has a null
        // Value and nothing is written.
        var alarmInfo = alarmData.FirstOrDefault().Value;
        if (alarmInfo is null) return;
        var totalAlarmTime = alarmInfo.Duration.Sum(x => x.Value);

        var refs = new AlarmExcelCellReferences(book);
        WriteTimeBackData(alarmInfo, totalAlarmTime, refs);
        WriteCountBackData(alarmInfo, refs);
        WriteTotalCountGraph(refs, alarmData, cond);
        var h = historyData.First() as AlarmColumns;
        refs.ReportTitleDate.Cell.Offset(0, 0).SetValue("AlarmReport " + h.AlarmStartDate.ToYYMM(false));
        var mcTitle = string.Join(", ", new[] { h.Country, h.Company, h.Factory, h.Building, h.LineName, h.EquipmentName });
        refs.ReportTitleMc.Cell.Offset(0, 0).SetValue(mcTitle);
        refs.ReportTotalAlarmCount.Cell.Offset(0, 0).SetValue(alarmInfo.Occurrence.Sum(x => x.Value.Sum(y => y.Value)));
        // The total alarm rate is written as an Excel formula. For example, a totalAlarmTime of
        // 120 and a PowerOnTime sum of 10 give dt 600 and the formula "120 / 600" = 0.2. The step
        // is skipped when dt is nearly zero, so no division by zero is written.
        var dt = aggregates is null ? 0.0 : (aggregates.Sum(x => x.PowerOnTime) * 60);
        if (dt.Nearly0().Not())
        {
            refs.ReportTotalAlarmRate.Cell.Offset(0, 0).Formula = $"{totalAlarmTime} / {dt}";
        }

        // The worst alarm is the one with the longest total duration, and its occurrence counts
        // are looked up under the same key. The rate cell receives the summed occurrence count.
        var worst = alarmInfo.Duration.OrderByDescending(x => x.Value).First();
        var worstAlarmInfo = alarmInfo.Occurrence[worst.Key];
        refs.ReportWorstAlarmName.Cell.Offset(0, 0).SetValue(worst.Key);
        refs.ReportWorstAlarmRate.Cell.Offset(0, 0).SetValue(worstAlarmInfo.Sum(x => x.Value));
        refs.ReportWorstAlarmTime.Cell.Offset(0, 0).SetValue(worst.Value);

        // Prefers the picture stored for the history row's machine id; otherwise falls back to the
        // image of the first machine's major type.
        var img = GetMcImage(h.McId) ?? GetMcImage(mcs.FirstOrDefault());
        if (img is not null)
        {
            var pos = refs.ReportMcImage.Cell;
            // Mono's bitmaps have no resolution (0 dpi), on which EPPlus never finishes placing a picture
            if (img.HorizontalResolution <= 0) img.SetResolution(96, 96);
            var pic = pos.Worksheet.Drawings.AddPicture("McImage", img);
            // The picture is placed at the anchor cell, shifted 20 pixels up and left, and then
            // sized to 100×100.
            pic.SetPosition(pos.Start.Row, -20, pos.Start.Column, -20);
            pic.SetSize(100, 100);
            img.Dispose();
            img = null;
        }
    }

    private static void WriteTotalCountGraph(AlarmExcelCellReferences refs, KaizenAlarmInfos alarmData, AlarmSearchCondition cond)
    {
        var graphData = alarmData.GetAlarmGraphData(cond.FromDate, cond.ToDate);
        // The first series' x values serve as the shared date axis for every series.
        var dateList = graphData.First().XValueList;
        #region xVales
        var xcell = refs.BackDataAlarmDate.Cell;
        for (var i = 0; i < dateList.Count; ++i)
        {
            var date = dateList[i];
            xcell.Offset(i, 0).SetValue(date.ToYYYYMMDD(false));
        }
        #endregion

        #region yVales
        // Each series gets its own column, with its name in the anchor row and its values starting
        // one row below.
        var ycell = refs.BackDataAlarmDateSeries.Cell;
        for (var sercnt = 0; sercnt < graphData.Count; ++sercnt)
        {
            var item = graphData[sercnt];
            ycell.Offset(0, sercnt).SetValue(item.SerName);
            var cell = ycell.Offset(1, sercnt);
            for (var i = 0; i < item.YValueList.Count; ++i)
            {
                var date = item.YValueList[i];
                cell.Offset(i, 0).SetValue(date);
            }
        }
        #endregion

        var chart = refs.ReportMcImage.Cell.Worksheet.Drawings.FirstOrDefault(x =>
            x.Name?.Equals(TotalChartName) ?? false);
        // Without the named chart, only the data table is written.
        if (chart is null) return;

        var lineChart = chart as ExcelLineChart;
        if (1 <= lineChart.Series.Count)
        {
            // The chart's first existing series is removed before one series per graph entry is
            // added.
            lineChart.Series.Delete(0);
        }

        var xrange = xcell.Offset(0, 0, dateList.Count, 1);
        for (var sercnt = 0; sercnt < graphData.Count; ++sercnt)
        {
            var item = graphData[sercnt];
            // For 3 dates and 2 series, the x range is three rows under xcell, and series 1 reads
            // three rows starting one row below ycell in column 1.
            var cell = ycell.Offset(1, sercnt, item.YValueList.Count, 1);
            lineChart.Series.Add(cell, xrange).Header = item.SerName;
        }
    }

    private static void WriteCountBackData(KaizenAlarmInfo alarmInfo, AlarmExcelCellReferences refs)
    {
        double accOcurrence = 0.0;
        var maxRowCnt = Math.Max(alarmInfo.Occurrence.Count, MinWriteRowCount);
        // Alarms are ranked by total occurrences. For counts 6, 3 and 1, allCount is 10 and the
        // cumulative shares are 0.6, 0.9 and 1.0.
        var sorted = alarmInfo.Occurrence.OrderByDescending(x => x.Value.Sum(y => y.Value)).ToList();
        var allCount = sorted.Sum(x => x.Value.Sum(y => y.Value));
        for (var i = 0; i < maxRowCnt; ++i)
        {
            if (i < sorted.Count)
            {
                var occur = sorted[i];
                var curCount = occur.Value.Sum(x => x.Value);
                accOcurrence += (curCount.ToDbl() / allCount);
                refs.BackDataCountErrName.Cell.Offset(i, 0).SetValue(occur.Key);
                refs.BackDataErrCountSum.Cell.Offset(i, 0).SetValue(curCount);
            }
            else
            {
                refs.BackDataCountErrName.Cell.Offset(i, 0).SetValue(" ");
            }
            refs.BackDataErrCountRate.Cell.Offset(i, 0).SetValue(accOcurrence);
        }
        // A total row follows the last written row, labelled with resource string 1.
        refs.BackDataCountErrName.Cell.Offset(maxRowCnt, 0).SetValue(ResStr(1));
        refs.BackDataErrCountSum.Cell.Offset(maxRowCnt, 0).SetValue(allCount);
    }

    private static void WriteTimeBackData(KaizenAlarmInfo alarmInfo, double totalAlarmTime, AlarmExcelCellReferences refs)
    {
        double accDur = 0.0;
        var maxRowCnt = Math.Max(alarmInfo.Duration.Count, MinWriteRowCount);
        // Alarms are ranked by duration. Durations 50, 30 and 20 with a total of 100 give
        // cumulative shares 0.5, 0.8 and 1.0.
        var sorted = alarmInfo.Duration.OrderByDescending(x => x.Value).ToList();
        for (var i = 0; i < maxRowCnt; ++i)
        {
            if (i < alarmInfo.Duration.Count)
            {
                accDur += (sorted[i].Value / totalAlarmTime);
                refs.BackDataErrName.Cell.Offset(i, 0).SetValue(sorted[i].Key);
                refs.BackDataErrTimeSum.Cell.Offset(i, 0).SetValue(sorted[i].Value);
            }
            else
            {
                refs.BackDataErrName.Cell.Offset(i, 0).SetValue(" ");
            }
            refs.BackDataErrTimeRate.Cell.Offset(i, 0).SetValue(accDur);
        }
        refs.BackDataErrName.Cell.Offset(maxRowCnt, 0).SetValue(ResStr(1));
        refs.BackDataErrTimeSum.Cell.Offset(maxRowCnt, 0).SetValue(totalAlarmTime);
    }

    private static Bitmap GetMcImage(string mcId)
    {
        // Requests the images for one id and takes the first entry's bitmap, which is null when
        // none comes back.
        return new McImage().GetImages(new List<string>() { mcId }, false).FirstOrDefault().Value;
    }
    private static Bitmap GetMcImage(MachineInfo machineInfo)
    {
        // A null machine yields null, so the caller's fallback chain ends without a picture.
        return machineInfo?.MajorType.Image();
    }

    private static string ResStr(int no)
    {
        // Resource strings are keyed by this class's name plus a number.
        return Program.ResStr.Get(nameof(KaizenAppExcel), no);
    }
}
