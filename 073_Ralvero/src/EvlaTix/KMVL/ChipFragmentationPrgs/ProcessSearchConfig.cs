/*
 * Holds the machine and date range for a process search, plus the warning flags for a result. The
 * range defaults to one month ago through yesterday. Validate makes the range non-empty and
 * whole-day, and ResultWarning turns its four flags into messages.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using System;

namespace EvlaTix.KMVL.ChipFragmentationPrgs
{
    public class ProcessSearchConfig
    {
        public MachineInfo McInfo { get; set; }

        public DateTime StartDate { get; set; }

        public DateTime EndDate { get; set; }

        public ProcessSearchConfig()
        {
            // Both defaults keep the current time of day until Validate trims them.
            StartDate = DateTime.Now.AddMonths(-1).ToUnspecifiedTime();
            EndDate = DateTime.Now.AddDays(-1).ToUnspecifiedTime();
        }

        public void Validate()
        {
            // A start after the end pulls the end up to the start before both are cut to midnight;
            // for example, a start at 15:00 one day after the end gives both values that later day
            // at 00:00.
            if (StartDate > EndDate)
            {
                EndDate = StartDate;
            }
            StartDate = StartDate.Date.ToUnspecifiedTime();
            EndDate = EndDate.Date.ToUnspecifiedTime();
        }
    }

    public class ResultWarning
    {
        public bool HasSameFrgPrg { get; set; }

        public bool HasSameBlock { get; set; }

        public bool HasDigitsOverSubPrgNo { get; set; }

        public bool HasDigitsOverMacroNo { get; set; }

        /// <summary>
        /// True only when all four flags are false, which is exactly when CreateWarningList returns
        /// an empty list.
        /// </summary>
        public bool NoWarning =>
            HasSameBlock.Not() && HasSameFrgPrg.Not() && HasDigitsOverSubPrgNo.Not() && HasDigitsOverMacroNo.Not();



        public System.Collections.Generic.List<string> CreateWarningList()
        {
            var list = new System.Collections.Generic.List<string>();

            if (HasSameBlock)
            {
                list.Add(ResStr(1));
            }

            if (HasSameFrgPrg)
            {
                list.Add(ResStr(2));
            }

            if (HasDigitsOverSubPrgNo)
            {
                list.Add(ResStr(3));
            }

            if (HasDigitsOverMacroNo)
            {
                list.Add(ResStr(4));
            }

            return list;
        }

        static string ResStr(int no) { return Program.ResStr.Get("ResultWarning", no); }
    }
}
