// Members of the SearchDwhMcPrgChangeHistory data contracts, written from their use in the program change history
// plug-in (part 050): the machines, days and filters searched, and the changes found with each one's change file.
using System;
using System.Collections.Generic;
using GalleVio.AzureDb;

namespace GalleVio.ServiceArgses
{
    public partial class SearchDwhMcPrgChangeArgs
    {
        public DateTime SearchFromDate { get; set; }
        public DateTime SearchToDate { get; set; }
        public bool WorkPartsNoFilterEnabled { get; set; }
        public List<string> SelectedWorkPartsNoList { get; set; }
        public bool WorkPartsNameFilterEnabled { get; set; }
        public List<string> SelectedWorkPartsNameList { get; set; }
        public bool ProcessNameFilterEnabled { get; set; }
        public List<string> SelectedProcessNameList { get; set; }
        public bool MainProgramFilterEnabled { get; set; }
        public List<string> SelectedMainProgramList { get; set; }
    }

    public partial class SearchDwhMcPrgChangeResult
    {
        public List<NcProgramChangeInfo> SearchData { get; set; } = new List<NcProgramChangeInfo>();
        /// <summary>Each change's id and its change data (the bytes of a McPrgChangeData)</summary>
        public List<KeyValuePair<string, byte[]>> FileDataList { get; set; } = new List<KeyValuePair<string, byte[]>>();
    }
}
