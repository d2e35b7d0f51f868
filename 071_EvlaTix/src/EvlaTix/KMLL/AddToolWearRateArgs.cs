/*
 * Two plain data carriers. The first holds the tool-wear inputs for one path and machine: tools
 * before and after a process, keyed by int, plus the process end time, process, part and
 * main-program names. The second holds values for the cycle-time calculation. Collections and
 * strings default to empty rather than null.
 */
using System;
using System.Collections.Generic;
using EvlaTix.KMLib.ToolRelated;

namespace EvlaTix.KMLL
{
    public class AddToolWearRateArgs
    {
        public int PathNo { get; set; }
        public string McId { get; set; }

        /// <summary>
        /// Both dictionaries start empty, so readers can enumerate them without null checks.
        /// </summary>
        public Dictionary<int, Tool> BefoProcessTool { get; set; } = 
            new Dictionary<int, Tool>();

        public Dictionary<int, Tool> AftProcessTool { get; set; } = 
            new Dictionary<int, Tool>();

        /// <summary>
        /// DateTime.MinValue is the starting value until an end date is assigned.
        /// </summary>
        public DateTime ProcessEndDate { get; set; } = DateTime.MinValue;
        public string ProcessName { get; set; } = "";
        public string PartsNum { get; set; } = "";
        public string MainProgramName { get; set; } = "";
    }

    public class CycleTimeCalcData
    {
        public double LoadEqualizePotential { get; set; }
        public bool TapFastRewind { get; set; }
        public double ChipRemovalPauseTime { get; set; }
        public double ChipFragmentPotentialTime { get; set; }
        public double TapFastRewindValue { get; set; } = -99999;
    }
}
