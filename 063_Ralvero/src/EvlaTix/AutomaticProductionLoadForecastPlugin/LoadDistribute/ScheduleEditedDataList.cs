/*
 * A saved load-distribution file: schedule id and name, McIds, the span and the list of edits.
 * CreateIni opens the path as IniOnSQLite. The Flow writes the scalar fields under the "General"
 * section and stores each ScheduleEditedData as a child config under the name "EditList", using
 * that item's own flow.
 */
using System;
using System.Collections.Generic;

using GalleVio.AutomaticProductionLoads;

using Ralvero.Common.Data;
using System.IO;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute
{
    internal class ScheduleEditedDataList : ConfigBase, ILoadDistributeConfig
    {
        public const string FileExt = "kmloadData";
        public string ScheduleId { get; set; }

        public string ScheduleName { get; set; } = "";

        public List<ScheduleEditedData> EditList { get; set; } = new List<ScheduleEditedData>();

        public List<string> McIds { get; set; } = new List<string>();

        public DateTime SpanStart { get; set; }
        public DateTime SpanEnd { get; set; }

        public static string GetDefaultFileName(string planName)
        {
            // Keeps only the file name of planName, without its directory and extension. For
            // "plans/A.xml" it gives "A_", then the current time from ToYYMMDD_HHMM, then
            // ".kmloadData".
            return Path.GetFileNameWithoutExtension(planName) + "_" + DateTime.Now.ToYYMMDD_HHMM(true) + "." + FileExt;
        }

        IniFlow<ScheduleEditedDataList> Flow
        {
            get
            {
                IniFlow<ScheduleEditedDataList> result = new IniFlow<ScheduleEditedDataList>(this);
                result.AddSection("General");
                result.Add(x => x.ScheduleId, "");
                result.Add(x => x.ScheduleName, "");
                result.Add(x => x.McIds);
                result.Add(x => x.SpanStart, true);
                result.Add(x => x.SpanEnd, true);
                // The lambda reads EditList when Read or Write runs, so a list that is swapped in
                // after Flow is built is still used.
                result.AddChildConfigList<ScheduleEditedData>(() => EditList, nameof(EditList));
                return result;
            }
        }
        protected override IniBase CreateIni(string path)
        {
            return new IniOnSQLite(path);
        }
        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }
    }
}
