/*
 * Describes one learning item: a key, a process-end setting, and the CSV-related fields, which are
 * only meaningful for CSV sources. It is saved and loaded through its own field flow. It can turn
 * itself into a LearningItem, and it can parse CsvText to give the minimum and maximum of each
 * column, which StartAiLearningArgs then merges across its OK items.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace GalleVio.Ai
{
    public class StartAiLearningArgsItem : ConfigBase
    {
        public string Key { get; set; } = "";
        public LearningItemProcessEnd ProcessEnd { get; set; } = new LearningItemProcessEnd();
        //=== CSV時のみ ===
        public FileInfo File { get; set; }
        /// <summary>
        /// StartAiLearningArgs.ColCount takes the largest of these values across all items.
        /// </summary>
        public int FileColCount { get; set; }
        public string CsvText { get; set; } = "";
        public DateTimeRange TargetDateRange { get; set; } = new DateTimeRange();
        //=== CSV時のみ ===

        IniFlow<StartAiLearningArgsItem> Flow
        {
            get
            {
                IniFlow<StartAiLearningArgsItem> flow = new IniFlow<StartAiLearningArgsItem>(this);
                flow.Add(x => x.Key, "");
                flow.AddChildConfig(ProcessEnd, "ProcessEnd");
                flow.Add(x => x.File, (FileInfo)null);
                flow.Add(x => x.FileColCount, 0);
                flow.Add(x => x.CsvText, "");
                // Only the two dates are saved, and the DateTimeRange object is read and written
                // through them.
                flow.Add(x => TargetDateRange.BeginDate, default(DateTime), false);
                flow.Add(x => TargetDateRange.EndDate, default(DateTime), false);

                return flow;
            }
        }

        protected override string DefaultFilePath => "";

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        public override void Validate()
        {

        }

        /// <summary>
        /// Key plus ".csv".
        /// </summary>
        public string CsvFileName => Key + ".csv";

        public LearningItem ToLearningItem()
        {
            LearningItem item = new LearningItem();
            // ProcessEnd is copied into the item's own object, but File is the same FileInfo
            // reference.
            item.ProcessEnd.CopyFrom(ProcessEnd);
            item.File = File;
            // A null range becomes an empty DateTimeRange, so the item never holds null here.
            item.TargetDateRange = TargetDateRange ?? new DateTimeRange();
            return item;
        }

        public Csv Csv
        {
            get
            {
                // The text is parsed again on every access, so each read of this property gives a
                // new Csv.
                Csv csv = new Csv();
                //一行目が空などの場合があるそうなので
                csv.FromStrings(CsvText.SplitCRLF());
                return csv;
            }
        }

        public List<(double, double)> GetCsvMinMaxs()
        {
            Csv csv = Csv;
            // The number of columns is the length of the longest row, so shorter rows count as
            // blank cells in the missing columns.
            int rowMax = csv.Max(x => x.Count);
            // Cells that are not numbers are skipped, and a column with no numbers gets NaN.
            // Example: rows "1,a" and "3,2" give maximums 3 and 2.
            List<double> maxs = rowMax.Times(i =>
            {
                return csv.Select(row => row.ValueOrDefault(i, ""))
                    .Where(v => v.IsDbl())
                    .MaxOrDefault(v => v.ToDbl(), double.NaN);
            });
            List<double> mins = rowMax.Times(i =>
            {
                return csv.Select(row => row.ValueOrDefault(i, ""))
                    .Where(v => v.IsDbl())
                    .MinOrDefault(v => v.ToDbl(), double.NaN);
            });
            // The two lists are paired column by column into (min, max) tuples.
            return (mins, maxs).ToList();
        }
    }
}
