using System;
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace EvlaTix.McProgramHistoryPlugin
{
    /// <summary>
    /// <see cref="McProgramHistoryForm"/>の検索条件: the machines, the days and the filters by part number, part name,
    /// process and main program (a filter's list is null while the filter is off).
    /// </summary>
    internal class SearchCondition : ConfigBase
    {
        public List<string> TargetMcIds { get; set; } = new List<string>();
        public DateTime StartDate { get; set; } = DateTime.Today.AddDays(-7);
        public DateTime EndDate { get; set; } = DateTime.Today;
        public bool WorkPartsNoFilterEnabled { get; set; }
        public List<string> SelectedWorkPartsNoList { get; set; }
        public bool WorkPartsNameFilterEnabled { get; set; }
        public List<string> SelectedWorkPartsNameList { get; set; }
        public bool ProcessNameFilterEnabled { get; set; }
        public List<string> SelectedProcessNameList { get; set; }
        public bool MainProgramFilterEnabled { get; set; }
        public List<string> SelectedMainProgramList { get; set; }

        private IniFlow<SearchCondition> Flow
        {
            get
            {
                var f = new IniFlow<SearchCondition>(this).Add(x => x.TargetMcIds, new List<string>());
                f.Add(x => x.StartDate, DateTime.Today.AddDays(-7));
                f.Add(x => x.EndDate, DateTime.Today);
                return f.Add(x => x.WorkPartsNoFilterEnabled, false)
            .Add(x => x.SelectedWorkPartsNoList, new List<string>())
            .Add(x => x.WorkPartsNameFilterEnabled, false)
            .Add(x => x.SelectedWorkPartsNameList, new List<string>())
            .Add(x => x.ProcessNameFilterEnabled, false)
            .Add(x => x.SelectedProcessNameList, new List<string>())
            .Add(x => x.MainProgramFilterEnabled, false)
            .Add(x => x.SelectedMainProgramList, new List<string>());
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>The numbers of the grid's column headers in the McPrgChangeColumn section of the string table</summary>
    internal static class ColNames
    {
        public const int col_ProcessStartDate = 1;
        public const int col_ProcessEndDate = 2;
        public const int col_Country = 3;
        public const int col_Company = 4;
        public const int col_Factory = 5;
        public const int col_Building = 6;
        public const int col_LineName = 7;
        public const int col_EquipmentName = 8;
        public const int col_MainPrgName = 9;
        public const int col_PartsNo = 10;
        public const int col_PartsName = 11;
        public const int col_ProcessName = 12;
        public const int col_ChangePrgList = 13;
        public const int col_PathNo = 14;
    }
}
