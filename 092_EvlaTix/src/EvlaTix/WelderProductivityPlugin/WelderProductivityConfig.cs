/*
 * Stores the view's search settings (date range, sort, machine IDs, column visibility) through an
 * IniFlow with defaults. Validate tidies dates and IDs; ValidateAll then checks the sort column
 * and narrows machines to one major type, throwing when none remain, before
 * ToProcessEndSearchCondition builds the query.
 */
namespace EvlaTix.WelderProductivityPlugin
{
    using Ralvero.Common;
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using EvlaTix.KMLib;
    using EvlaTix.ViewerPluginBase;
    using System;
    using System.Collections.Generic;
	using System.ComponentModel;
	using System.Linq;
    using GalleVio;
    using GalleVio.AzureDb.SearchConditions;

    [TypeConverter(typeof(CommentPropertyConverter))]
    internal class WelderProductivityConfig : ConfigBase
    {
        IniFlow<WelderProductivityConfig> Flow { get; }

        public DateTime FromDate { get; set; }

        public DateTime ToDate { get; set; }

        public bool Acending { get; set; }

        public string SortColumn { get; set; } = "";

        public List<string> McIds { get; set; } = new List<string>();

        public Dictionary<string, bool> ClmDisplayInfo { get; set; } = new Dictionary<string, bool>();

        public WelderProductivityConfig()
        {
            Flow = new IniFlow<WelderProductivityConfig>(this);
            // Defaults are computed when the constructor runs, e.g. construction at 14:00 on the
            // 10th gives midnight of the 3rd.
            Flow.Add(x => x.FromDate, (DateTime.Now - 7.Day()).Date, false);
            Flow.Add(x => x.ToDate, DateTime.Now.Date, false);
            Flow.Add(x => x.Acending, false);
            Flow.Add(x => x.SortColumn, @"CycleTimeSum");
            // Rebuilds McIds from a single McId key in the ini being read: an empty value leaves
            // the list empty, and a value such as A1 gives a one-item list.
            Flow.AddRead(() =>
            {
                var mcId = Flow.Ini.GetValue(@"McId", "");

                McIds = new List<string>();
                if (mcId.IsNullOrEmpty().Not()) McIds.Add(mcId);
            });

            Flow.Add(x => x.McIds, () => McIds);
            Flow.Add(x => x.ClmDisplayInfo, new Dictionary<string, bool>());
            Clear();
        }

        public string FirstMcId => McIds.FirstOrDefault(@"");

        protected override string DefaultFilePath => "";

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        public override void Validate()
        {
            ToDate = ToDate.ToOver(FromDate);
            
            // Removes duplicates and blank entries, e.g. A, A and a space become just A.
            McIds = McIds.Distinct().RemoveNullOrWhiteSpace().ToList();
        }

        public void ValidateAll(IList<WelderProductivityGridDisplayInfo> columns, List<MachineInfo> mcs)
        {
            Validate();

            SortColumn = columns.Select(x => x.DisplayProperty).ToList().ValidateValue(SortColumn);

            // Looks up each ID in mcs and drops IDs with no match.
            var pickupMcs = McIds.ToList(mcId => mcs.FirstOrDefault(mc => mc.McId == mcId)).Where(mc => mc != null).ToList();
            var differentMajorMcs = pickupMcs.GroupBy(x => x.MajorType).OrderBy(true, x => x.Count()).ToList(x => x.Key);
            // Only when the machines span two or more major types is McIds replaced, keeping the
            // machines of the type ordered first and telling the user which type was kept;
            // otherwise McIds stays as Validate left it.
            if (differentMajorMcs.Count >= 2)
            {
                var majorType = differentMajorMcs.First();
                Program.ShowErrMsgBox(string.Format(ResStr(2), majorType.Name()), MsgBoxButtons.OK);
                McIds = pickupMcs.Where(x => x.MajorType == majorType).ToList(x => x.McId);
            }

            // An empty selection throws, so callers must handle the exception.
            if (McIds.IsNullOrEmpty()) Program.ThrowException(ResStr(1));
        }
    
        /// <summary>
        /// Sorts by McId whatever SortColumn holds.
        /// </summary>
        public ProcessEndSearchCondition ToProcessEndSearchCondition() => new ProcessEndSearchCondition
        {
            FromDate = this.FromDate,
            ToDate = this.ToDate,
            McIdFilterEnabled = true,
            SelectedMcIdList = this.McIds,
            SortColumn = @"McId"
        };

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(@"WelderProductivityConfig", no);
    }
}
