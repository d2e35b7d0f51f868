/*
 * Adds viewer settings (file column count, colour, max width, trends and a refresh key) to a
 * learning item and saves them with the base item's INI settings. Items are built from a CSV file
 * or from a process end. NewItems builds one item for the whole process, or one per hour when
 * hourly division is enabled. SetXys turns trend values into points on a time axis, and
 * ToStartAiLearningArgsItem copies the item's key, file, data and range into a learning request
 * item.
 */
using Ralvero.Common.Data;
using GalleVio;
using GalleVio.Ai;
using GalleVio.AzureDb;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;

namespace EvlaTix.AbnormalDetectionAiPlugin
{

    public class LearningItemForViewer : LearningItem
    {

        public int FileColCount { get; set; }

        public Color Color { get; set; }

        public int MaxWidth { get; set; } = -1;

        public List<ProcessTrend> ProcessTrends { get; } = new List<ProcessTrend>();

        public string ItemsValueRefreshKey { get; set; } = "";

        #region Costructors

        public LearningItemForViewer()
        {
        }

        /// <summary>
        /// Leaves File null, so the item has no CSV file of its own.
        /// </summary>
        private LearningItemForViewer(ProcessEnd processEnd, DateTimeRange targetDateRange)
        {
            ProcessEnd.CopyFrom(processEnd);
            File = null;
            TargetDateRange = targetDateRange;
            // The machine and the begin of the span it learns: "mc-001_20261102080000"
            Key = $"{ProcessEnd.McId}_{TargetStartDate:yyyyMMddHHmmss}";
        }

        public LearningItemForViewer(FileInfo file)
        {
            File = file;
            // The file's name, as the server names the item's data (CsvFileName)
            Key = Path.GetFileNameWithoutExtension(file.Name);
            using (var csv = new CsvStreamReader(File.FullName))
            {
                // Reads only the first row to count the columns; an empty file gives zero.
                FileColCount = csv.EndOfStream ? 0 : csv.ReadLine().Count;
            }
        }

        #endregion Costructors

        #region Functions

        public static List<LearningItemForViewer> NewItems(ProcessEnd processEnd, SearchConfig config)
        {
            // Hourly division is turned off or the process has no end date, so one item is built
            // with an empty range.
            if (!config.CanDividByHour || processEnd.EndDate == default)
            {
                return new List<LearningItemForViewer>
                {
                    new LearningItemForViewer(processEnd, new DateTimeRange())
                };
            }
            // Ceiling counts a partial last hour as a full one: a 2.5-hour span gives three items.
            // Each Min against EndDate keeps a range from going past the process end, so the last
            // range here covers only half an hour.
            return processEnd.Span.TotalHours.Ceiling().ToInt().Times().ToList(i =>
            {
                var timeRang = new DateTimeRange();
                timeRang.BeginDate = new[]
                {
                    processEnd.StartDate.AddHours(i),
                    processEnd.EndDate
                }.Min();
                timeRang.EndDate = new[]
                {
                    processEnd.StartDate.AddHours(i + 1),
                    processEnd.EndDate
                }.Min();
                return new LearningItemForViewer(processEnd, timeRang);
            });
        }

        #endregion Functions

        #region Overrides

        protected override IniFlow<LearningItem> Flow
        {
            get
            {
                // Adds the viewer settings to the base item's keys, and saves the trends as a
                // child list.
                var item = base.Flow;
                item.Add(x => FileColCount, 0);
                item.Add(x => Color, Color.Black);
                item.Add(x => MaxWidth, -1);
                item.AddChildConfigList(ProcessTrends, nameof(ProcessTrends));
                item.Add(x => ItemsValueRefreshKey, "");
                return item;
            }
        }

        #endregion Overrides

        #region Help functions

        public void SetXys(IList<ProcessTrend> trends)
        {
            // Joins the values of all trends in order into one series.
            var xList = trends.SelectMany(x => x.Values).ToList();
            var firstTrend = trends.FirstOrDefault();
            // Every point is placed one interval of the first trend apart. With a 10-second
            // interval and three values the times are 0, 10 and 20. With no trends the interval is
            // 0.
            var sec = firstTrend?.Interval.TotalSeconds ?? 0;
            var yList = Enumerable.Range(0, xList.Count).Select(x => x * sec).ToFloats().ToList();
            SetXys(yList, xList);
            // Keeps the trends so that Flow saves them with the item.
            ProcessTrends.Initialize(trends);
        }

        /// <summary>The item as the server's learning request carries it (its data as CSV text)</summary>
        public StartAiLearningArgsItem ToStartAiLearningArgsItem(LearningConfig config)
        {
            var item = new StartAiLearningArgsItem { Key = Key, File = File, FileColCount = FileColCount, CsvText = DataCsvText };
            item.ProcessEnd.CopyFrom(ProcessEnd);
            item.TargetDateRange = TargetDateRange;
            return item;
        }

        #endregion Help functions
    }

}
