using System.Collections.Generic;
using GalleVio.AzureDb.SearchConditions.Plugin;

namespace GalleVio.AzureDb.SearchConditions
{
    // The filters the plug-ins' process-end search (IWebService.SearchDwhProcessEnd) hands on
    public partial class ProcessEndSearchCondition : IProcessEndSearchCondition
    {
        public bool WorkIdFilterEnabled { get; set; }
        public List<string> SelectedWorkIdList { get; set; } = new List<string>();
        public List<string> SelectedToolNameList { get; set; } = new List<string>();
        public bool ToolNoFilterEnabled { get; set; }
        public List<int> SelectedToolNoList { get; set; } = new List<int>();
        public bool WorkPartsNoFilterEnabled { get; set; }
        public List<string> SelectedWorkPartsNoList { get; set; } = new List<string>();
        public bool WorkPartsNameFilterEnabled { get; set; }
        public List<string> SelectedWorkPartsNameList { get; set; } = new List<string>();
        public bool ProcessNameFilterEnabled { get; set; }
        public List<string> SelectedProcessNameList { get; set; } = new List<string>();
        public bool MainProgramFilterEnabled { get; set; }
        public List<string> SelectedMainProgramList { get; set; } = new List<string>();
        public bool ToolIdFilterEnabled { get; set; }
        public List<string> SelectedToolIdList { get; set; } = new List<string>();
    }
}
