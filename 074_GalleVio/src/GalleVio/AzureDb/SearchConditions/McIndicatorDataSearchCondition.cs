/*
 * Holds the search settings for machine indicator data: a date range, a sort order, and optional
 * machine and indicator-name filters. The constructor registers every setting once with an
 * IniFlow, and ReadInner and WriteInner reuse it to load and save them. Valid rejects any enabled
 * filter whose list is empty. GetWheres turns the settings into SQL WHERE fragments that refer to
 * @FromDate and @ToDate parameters.
 */
using System.Collections.Generic;

using Ralvero.Common.Data;

namespace GalleVio.AzureDb.SearchConditions
{
    public class McIndicatorDataSearchCondition : ConfigBase, IHistoryExportCondition, IMcIdSelectableCondition, ISortableCondition, IDateRangeCondition
    {
        private IniFlow<McIndicatorDataSearchCondition> Flow { get; }
        public System.DateTime FromDate { set; get; } = System.DateTime.Today;
        public System.DateTime ToDate { set; get; } = System.DateTime.Today;
        public bool Acending { set; get; }
        public string SortColumn { set; get; }
        public bool McIdFilterEnabled { get; set; }
        public List<string> SelectedMcIdList { get; set; }
        public bool IndicatorNameFilterEnabled { set; get; }
        public List<string> IndicatorNameList { set; get; } = new List<string>();
        public McIndicatorDataSearchCondition()
        {
            // Each property is registered with its default: an ascending sort on StartDate, both
            // filters off with empty lists, and both dates set to today.
            Flow = new IniFlow<McIndicatorDataSearchCondition>(this);
            Flow.Add(x => x.FromDate, System.DateTime.Today, false);
            Flow.Add(x => x.ToDate, System.DateTime.Today, false);
            Flow.Add(x => x.Acending, true);
            Flow.Add(x => x.SortColumn, "StartDate");
            Flow.Add(x => x.McIdFilterEnabled, false);
            Flow.Add(x => x.SelectedMcIdList, new List<string>());
            Flow.Add(x => x.IndicatorNameFilterEnabled, false);
            Flow.Add(x => x.IndicatorNameList, new List<string>());
        }

        public bool Valid
        {
            get
            {
                // A null list counts the same as an empty one here.
                if (McIdFilterEnabled && SelectedMcIdList.IsNullOrEmpty())
                {
                    return false;
                }

                if (IndicatorNameFilterEnabled && IndicatorNameList.IsNullOrEmpty())
                {
                    return false;
                }

                return true;
            }
        }

        public IList<string> GetWheres(Dictionary<SqlServerModel.DataAttributeKey, List<string>> mcIds)
        {
            // The two date clauses keep rows whose span overlaps the range, not only rows that lie
            // inside it. Adding one day to @ToDate makes the whole ToDate day count. For example,
            // with FromDate and ToDate on the same day, a record that starts the evening before
            // and ends that morning still matches. The McId clause is always added and is built
            // from the mcIds argument, not from SelectedMcIdList.
            var wheres = new List<string>
            {
                "EndDate >= @FromDate",
                "StartDate < DATEADD(day, 1, @ToDate)",
                DbHelper.CreateWhereStr("McId", "DataAttributeStr", mcIds)
            };

            if (IndicatorNameFilterEnabled)
            {
                // Each enabled filter appends one more fragment, so the returned list has three or
                // four entries.
                wheres.Add(DbHelper.GenerateLikeStatement("IndicatorName", IndicatorNameList));
            }

            return wheres;
        }

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        public override void Validate()
        {
        }

        protected override string DefaultFilePath => "";
    }
}
