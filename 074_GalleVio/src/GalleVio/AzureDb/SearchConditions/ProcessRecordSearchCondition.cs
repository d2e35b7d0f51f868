/*
 * Holds the search settings for process records: a date range, a sort order, and seven optional
 * list filters on machine, work id, work parts number and name, process name, main program and
 * data name. The constructor registers every setting once with an IniFlow, and ReadInner and
 * WriteInner reuse it to load and save them. Valid fails when any enabled filter has an empty
 * list. GetWheres maps each enabled filter to a WHERE fragment on its column, always starting with
 * the date overlap and machine clauses.
 */
using System.Collections.Generic;

using Ralvero.Common.Data;

namespace GalleVio.AzureDb.SearchConditions
{
    public class ProcessRecordSearchCondition : ConfigBase, IHistoryExportCondition, IMcIdSelectableCondition, ISortableCondition, IDateRangeCondition, IWorkPartsNoCondition, IProcessNameCondition
    {
        private IniFlow<ProcessRecordSearchCondition> Flow { get; }

        /// <summary>
        /// The initializer sets StartDate here, so the property holds that value even before the
        /// flow has run.
        /// </summary>
        public string SortColumn { set; get; } = "StartDate";
        public System.DateTime FromDate { set; get; }
        public System.DateTime ToDate { set; get; }
        public bool Acending { set; get; }
        public bool McIdFilterEnabled { get; set; }
        public List<string> SelectedMcIdList { get; set; }
        public bool WorkIdFilterEnabled { get; set; }
        public List<string> SelectedWorkIdList { get; set; }
        public bool WorkPartsNoFilterEnabled { get; set; }
        public List<string> SelectedWorkPartsNoList { get; set; }
        public bool WorkPartsNameFilterEnabled { get; set; }
        public List<string> SelectedWorkPartsNameList { get; set; }
        public bool ProcessNameFilterEnabled { get; set; }
        public List<string> SelectedProcessNameList { get; set; }
        public bool MainProgramFilterEnabled { get; set; }
        public List<string> SelectedMainProgramList { get; set; }

        public bool DataNameFilterEnabled { get; set; }

        public List<string> SelectedDataNameList { get; set; }

        public ProcessRecordSearchCondition()
        {
            // Every filter starts disabled with an empty list, the dates start at today and
            // sorting starts ascending.
            Flow = new IniFlow<ProcessRecordSearchCondition>(this);
            Flow.Add(x => x.FromDate, System.DateTime.Today, false);
            Flow.Add(x => x.ToDate, System.DateTime.Today, false);
            Flow.Add(x => x.SortColumn, "StartDate");
            Flow.Add(x => x.Acending, true);
            Flow.Add(x => x.McIdFilterEnabled, false);
            Flow.Add(x => x.SelectedMcIdList, new List<string>());
            Flow.Add(x => x.WorkIdFilterEnabled, false);
            Flow.Add(x => x.SelectedWorkIdList, new List<string>());
            Flow.Add(x => x.WorkPartsNoFilterEnabled, false);
            Flow.Add(x => x.SelectedWorkPartsNoList, new List<string>());
            Flow.Add(x => x.WorkPartsNameFilterEnabled, false);
            Flow.Add(x => x.SelectedWorkPartsNameList, new List<string>());
            Flow.Add(x => x.ProcessNameFilterEnabled, false);
            Flow.Add(x => x.SelectedProcessNameList, new List<string>());
            Flow.Add(x => x.MainProgramFilterEnabled, false);
            Flow.Add(x => x.SelectedMainProgramList, new List<string>());
            Flow.Add(x => x.DataNameFilterEnabled, false);
            Flow.Add(x => x.SelectedDataNameList, new List<string>());
        }

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        public bool Valid
        {
            get
            {
                // The filters are checked in declaration order, and the first enabled filter with
                // a null or empty list makes the condition invalid. For example, turning on
                // DataNameFilterEnabled with no names selected returns false even when every other
                // setting is fine.
                if (McIdFilterEnabled && SelectedMcIdList.IsNullOrEmpty())
                {
                    return false;
                }
                if (WorkIdFilterEnabled && SelectedWorkIdList.IsNullOrEmpty())
                {
                    return false;
                }
                if (WorkPartsNoFilterEnabled && SelectedWorkPartsNoList.IsNullOrEmpty())
                {
                    return false;
                }
                if (WorkPartsNameFilterEnabled && SelectedWorkPartsNameList.IsNullOrEmpty())
                {
                    return false;
                }
                if (ProcessNameFilterEnabled && SelectedProcessNameList.IsNullOrEmpty())
                {
                    return false;
                }
                if (MainProgramFilterEnabled && SelectedMainProgramList.IsNullOrEmpty())
                {
                    return false;
                }

                if (DataNameFilterEnabled && SelectedDataNameList.IsNullOrEmpty())
                {
                    return false;
                }
                return true;
            }
        }

        public IList<string> GetWheres(Dictionary<SqlServerModel.DataAttributeKey, List<string>> mcIds)
        {
            // The dates keep every record whose run overlaps the chosen days, including ones that
            // start before FromDate or end after ToDate, because @ToDate is pushed forward one
            // day. The machine clause is always present and is built from mcIds. Within this
            // class, McIdFilterEnabled is read only by Valid and the flow.
            var wheres = new List<string>
            {
                "EndDate >= @FromDate",
                "StartDate < DATEADD(day, 1, @ToDate)",
                DbHelper.CreateWhereStr("McId", "DataAttributeStr", mcIds)
            };
            if (WorkIdFilterEnabled)
            {
                wheres.Add(DbHelper.GenerateLikeStatement("WorkId", SelectedWorkIdList));
            }

            if (WorkPartsNoFilterEnabled)
            {
                // Work parts numbers go through their own helper, unlike the other text filters,
                // which share GenerateLikeStatement.
                wheres.Add(DbHelper.GenerateLikeStatementForWorkPartsNo("WorkPartsNo", SelectedWorkPartsNoList));
            }

            if (WorkPartsNameFilterEnabled)
            {
                wheres.Add(DbHelper.GenerateLikeStatement("WorkPartsName", SelectedWorkPartsNameList));
            }

            if (ProcessNameFilterEnabled)
            {
                wheres.Add(DbHelper.GenerateLikeStatement("ProcessName", SelectedProcessNameList));
            }

            if (MainProgramFilterEnabled)
            {
                // The main program selection filters the MainPrgNo column.
                wheres.Add(DbHelper.GenerateLikeStatement("MainPrgNo", SelectedMainProgramList));
            }

            if (DataNameFilterEnabled)
            {
                wheres.Add(DbHelper.GenerateLikeStatement("DataName", SelectedDataNameList));
            }

            // The fragments are returned as separate entries, not joined into one string.
            return wheres;
        }
    }
}
