/*
 * Stores step 1's selections: two machine id lists, a selected date, and a month range with a
 * validity flag. Its flow reads and writes these six properties. It skips the StepCtrlConfig base,
 * whose flow registers no entries.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;

namespace EvlaTix.KaizenApp.ShareConfig
{
    internal class Step1CtrlConfig : StepCtrlConfig
    {
        public List<string> McIds { get; set; }

        public List<string> CurrentMcIds { get; set; }

        public DateTime SelectedDate { get; set; }

        public bool RangeDateValidVer { get; set; }

        public DateTime StartMonth { get; set; }

        public DateTime EndMonth { get; set; }

        private IniFlow<Step1CtrlConfig> Flow
        {
            get
            {
                var f = new IniFlow<Step1CtrlConfig>(this);
                f.Add(x => x.McIds);
                f.Add(x => x.CurrentMcIds);
                // The date, flag and month entries pass false to Add, unlike the two id lists.
                f.Add(x => x.SelectedDate, false);
                f.Add(x => x.RangeDateValidVer, false);
                f.Add(x => x.StartMonth, false);
                f.Add(x => x.EndMonth, false);
                return f;
            }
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
