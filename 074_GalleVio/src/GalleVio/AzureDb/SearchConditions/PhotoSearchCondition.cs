using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace GalleVio.AzureDb.SearchConditions
{
    /// <summary>
    /// Search over the photos taken at the machines: period, machines, and optional filters on
    /// tool number and name, work id, part number and name, process and main program.
    /// </summary>
    public class PhotoSearchCondition : ConfigBase, IHistoryExportCondition, IWorkPartsNoCondition, IProcessNameCondition
    {
        public System.DateTime FromDate { set; get; } = System.DateTime.Today;
        public System.DateTime ToDate { set; get; } = System.DateTime.Today;
        public string SortColumn { set; get; } = "Date";
        public bool Acending { set; get; } = true;
        public bool McIdFilterEnabled { get; set; }
        public List<string> SelectedMcIdList { get; set; } = new List<string>();
        public bool ToolNoFilterEnabled { get; set; }
        public List<int> SelectedToolNoList { get; set; } = new List<int>();
        public bool ToolNameFilterEnabled { get; set; }
        public List<string> SelectedToolNameList { get; set; } = new List<string>();
        public bool WorkIdFilterEnabled { get; set; }
        public List<string> SelectedWorkIdList { get; set; } = new List<string>();
        public bool WorkPartsNoFilterEnabled { get; set; }
        public List<string> SelectedWorkPartsNoList { get; set; } = new List<string>();
        public bool WorkPartsNameFilterEnabled { get; set; }
        public List<string> SelectedWorkPartsNameList { get; set; } = new List<string>();
        public bool ProcessNameFilterEnabled { get; set; }
        public List<string> SelectedProcessNameList { get; set; } = new List<string>();
        public bool MainProgramFilterEnabled { get; set; }
        public List<string> SelectedMainProgramList { get; set; } = new List<string>();
        public bool CameraNameFilterEnabled { get; set; }
        public List<string> SelectedCameraNameList { get; set; } = new List<string>();
        /// <summary>Only the photos taken at the timings turned on below</summary>
        public bool TimingFilterEnabled { get; set; }
        public bool WhenMacroChangedEnabled { get; set; }
        public bool WhenProcessEndEnabled { get; set; }
        public bool WhenPauseEnabled { get; set; }
        public bool WhenDataChangedEnabled { get; set; }

        /// <summary>Reads and writes this class's keys; a derived condition adds its own after them</summary>
        protected IniFlow<PhotoSearchCondition> GetFlow()
        {
            var flow = new IniFlow<PhotoSearchCondition>(this);
            flow.Add(x => x.FromDate, System.DateTime.Today, false);
            flow.Add(x => x.ToDate, System.DateTime.Today, false);
            flow.Add(x => x.SortColumn, "Date");
            flow.Add(x => x.Acending, true);
            flow.Add(x => x.McIdFilterEnabled, false);
            flow.Add(x => x.SelectedMcIdList, new List<string>());
            flow.Add(x => x.ToolNoFilterEnabled, false);
            flow.Add(x => x.SelectedToolNoList, new List<int>());
            flow.Add(x => x.ToolNameFilterEnabled, false);
            flow.Add(x => x.SelectedToolNameList, new List<string>());
            flow.Add(x => x.WorkIdFilterEnabled, false);
            flow.Add(x => x.SelectedWorkIdList, new List<string>());
            flow.Add(x => x.WorkPartsNoFilterEnabled, false);
            flow.Add(x => x.SelectedWorkPartsNoList, new List<string>());
            flow.Add(x => x.WorkPartsNameFilterEnabled, false);
            flow.Add(x => x.SelectedWorkPartsNameList, new List<string>());
            flow.Add(x => x.ProcessNameFilterEnabled, false);
            flow.Add(x => x.SelectedProcessNameList, new List<string>());
            flow.Add(x => x.MainProgramFilterEnabled, false);
            flow.Add(x => x.SelectedMainProgramList, new List<string>());
            flow.Add(x => x.CameraNameFilterEnabled, false);
            flow.Add(x => x.SelectedCameraNameList, new List<string>());
            flow.Add(x => x.TimingFilterEnabled, false);
            flow.Add(x => x.WhenMacroChangedEnabled, false);
            flow.Add(x => x.WhenProcessEndEnabled, false);
            flow.Add(x => x.WhenPauseEnabled, false);
            flow.Add(x => x.WhenDataChangedEnabled, false);
            return flow;
        }

        protected override bool ReadInner(IniBase ini) => GetFlow().Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => GetFlow().Write(ini, all);

        protected override string DefaultFilePath => "";

        /// <summary>False when an enabled filter has nothing selected</summary>
        public virtual bool Valid =>
            !(McIdFilterEnabled && SelectedMcIdList.IsNullOrEmpty())
            && !(ToolNoFilterEnabled && SelectedToolNoList.IsNullOrEmpty())
            && !(ToolNameFilterEnabled && SelectedToolNameList.IsNullOrEmpty())
            && !(WorkIdFilterEnabled && SelectedWorkIdList.IsNullOrEmpty())
            && !(WorkPartsNoFilterEnabled && SelectedWorkPartsNoList.IsNullOrEmpty())
            && !(WorkPartsNameFilterEnabled && SelectedWorkPartsNameList.IsNullOrEmpty())
            && !(ProcessNameFilterEnabled && SelectedProcessNameList.IsNullOrEmpty())
            && !(MainProgramFilterEnabled && SelectedMainProgramList.IsNullOrEmpty());

        /// <summary>Photos taken in the period at the machines the user may see, and the enabled filters</summary>
        public virtual IList<string> GetWheres(Dictionary<SqlServerModel.DataAttributeKey, List<string>> mcIds)
        {
            var wheres = new List<string>
            {
                "Date >= @FromDate",
                "Date < DATEADD(day, 1, @ToDate)",
                DbHelper.CreateWhereStr("McId", "DataAttributeStr", mcIds)
            };
            if (ToolNoFilterEnabled) wheres.Add(DbHelper.GenerateInStatement("ToolNo", SelectedToolNoList));
            if (ToolNameFilterEnabled) wheres.Add(DbHelper.GenerateLikeStatement("ToolName", SelectedToolNameList));
            if (WorkIdFilterEnabled) wheres.Add(DbHelper.GenerateLikeStatement("WorkId", SelectedWorkIdList));
            if (WorkPartsNoFilterEnabled) wheres.Add(DbHelper.GenerateLikeStatementForWorkPartsNo("WorkPartsNo", SelectedWorkPartsNoList));
            if (WorkPartsNameFilterEnabled) wheres.Add(DbHelper.GenerateLikeStatement("WorkPartsName", SelectedWorkPartsNameList));
            if (ProcessNameFilterEnabled) wheres.Add(DbHelper.GenerateLikeStatement("ProcessName", SelectedProcessNameList));
            if (MainProgramFilterEnabled) wheres.Add(DbHelper.GenerateLikeStatement("MainPrgNo", SelectedMainProgramList));
            return wheres;
        }
    }
}
