/*
 * Identifies one time-chart graph by its date, machine, path index and process names, and renders
 * that key as a comma-joined label. Equality compares the machine only by its McId and compares
 * the process names in order. ToStr and ToEqualsStr build labels only from the parts that are set,
 * taking the path text from the application's resource strings.
 */
using System;
using System.Collections.Generic;
using GalleVio;
using Ralvero.Common.Data;
using System.Linq;

namespace EvlaTix.KMLib.TimeChartFuncs
{
    public struct GraphIndexInfo
    {
        public DateTime Date { get; set; }
        public MachineInfo McInfo { get; set; }
        public int PathIndex { get; set; }
        public List<string> ProcessNameList { get; set; }
        public GraphIndexInfo(DateTime date, MachineInfo mcInfo, int pathIndex, List<string> processNameList)
            : this()
        {
            this.Date = date;
            this.McInfo = mcInfo;
            this.PathIndex = pathIndex;
            this.ProcessNameList = processNameList;
        }
        public override bool Equals(object obj)
        {
            if (!(obj is GraphIndexInfo))
            {
                return false;
            }
            // The is-check above ensures a boxed GraphIndexInfo here, so GetValueOrDefault never
            // falls back to an empty value.
            GraphIndexInfo aim = (obj as GraphIndexInfo?).GetValueOrDefault();
            if (aim.Date != this.Date)
            {
                return false;
            }
            if (aim.McInfo.McId != this.McInfo.McId)
            {
                return false;
            }
            if (aim.PathIndex != this.PathIndex)
            {
                return false;
            }
            // SequenceEqual is order-sensitive, so lists holding the same names in a different
            // order are unequal; it throws if either list is null.
            if (!(aim.ProcessNameList.SequenceEqual(this.ProcessNameList)))
            {
                return false;
            }
            return true;
        }
        public override int GetHashCode()
        {
            return base.GetHashCode();
        }

        public string ToStr(bool withoutMcName = false)
        {
            List<string> list = new List<string>();
            if (!this.Date.IsDefault())
            {
                list.Add(this.Date.ToYYMMDD(false));
            }
            if (!this.McInfo.Name.IsNullOrEmpty() && !withoutMcName)
            {
                list.Add(this.McInfo.Name);
            }
            if (this.PathIndex > 0)
            {
                // PathIndex is zero-based but shown one-based: an index of 2 is formatted with 3,
                // while an index of 0 adds nothing.
                list.Add(ResStr(1).FormatStr(this.PathIndex + 1));
            }
            return list.JoinStr(",");
        }

        /// <summary>
        /// Unlike ToStr, this always keeps the machine name when it is set, and appends each
        /// process name as its own comma-separated item.
        /// </summary>
        public string ToEqualsStr()
        {
            List<string> list = new List<string>();
            if (!this.Date.IsDefault())
            {
                list.Add(this.Date.ToYYMMDD(false));
            }
            if (!this.McInfo.Name.IsNullOrEmpty())
            {
                list.Add(this.McInfo.Name);
            }
            if (this.PathIndex > 0)
            {
                list.Add(ResStr(1).FormatStr(this.PathIndex + 1));
            }
            if(this.ProcessNameList.Count > 0)
            {
                list.AddRange(this.ProcessNameList);
            }
                return list.JoinStr(",");
        }

        private static string ResStr(int no)
        {
            return App.ResStr.Get(ResStrCategory, no);
        }

        private const string ResStrCategory = "GraphIndexInfo";
    }
}
