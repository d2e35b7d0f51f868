/*
 * Holds the machines, date range and sort order for an operation rate report; CopyFrom copies
 * another instance and Validate adjusts the end date against the begin date.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using System.Collections.Generic;
using System;

namespace EvlaTix.KMV.Forms
{
    public class OperationRateReportConfig
    {
        public List<MachineInfo> Mcs { get; } = new List<MachineInfo>();
        public DateTime BeginDate { get; set; }
        public DateTime EndDate { get; set; }
        public string SortColumn { get; set; } = "";
        public bool Acending { get; set; }
        public void CopyFrom(OperationRateReportConfig src)
        {
            // Mcs is get-only, so its contents are refilled rather than the list replaced.
            Mcs.Initialize(src.Mcs);
            BeginDate = src.BeginDate;
            EndDate = src.EndDate;
            SortColumn = src.SortColumn;
            Acending = src.Acending;
        }
        public void Validate()
        {
            EndDate = EndDate.ToOver(BeginDate);
        }
    }
}
