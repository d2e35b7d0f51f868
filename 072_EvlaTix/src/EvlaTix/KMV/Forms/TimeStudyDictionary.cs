using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMV.Forms
{
    /// <summary>The time one tool took in a process: from its change to the next, in seconds</summary>
    public class TimeStudy
    {
        public double SumTime { get; set; }
    }

    /// <summary>
    /// The time study of a process by tool number: measured (the tools' uses of a cut result's path) or
    /// planned (a TSV file, one line a tool: the tool number, "T12" or "12", a tab, its seconds; other lines are skipped)
    /// </summary>
    public class TimeStudyDictionary : Dictionary<int, TimeStudy>
    {
        public TimeStudyDictionary() { }

        public TimeStudyDictionary(ICutResult res, int pathNo)
        {
            foreach (var tool in res.PathResults[pathNo].ToolSpans)
            {
                if (ContainsKey(tool.ToolNo).Not())
                    this[tool.ToolNo] = new TimeStudy();
                this[tool.ToolNo].SumTime += (tool.EndDate - tool.BeginDate).TotalSeconds;
            }
        }

        public TimeStudyDictionary(string planFilePath)
        {
            foreach (var cells in File.ReadAllLines(planFilePath).Select(x => x.Split('\t')).Where(x => x.Length >= 2))
            {
                if (int.TryParse(cells[0].Trim().TrimStart('T', 't'), out var no)
                    && double.TryParse(cells[1].Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out var seconds))
                    this[no] = new TimeStudy { SumTime = seconds };
            }
        }

        /// <summary>The tools in the order of their numbers</summary>
        public KeyValueList<int, TimeStudy> SortedList() => new KeyValueList<int, TimeStudy>(this.OrderBy(x => x.Key));
    }
}
