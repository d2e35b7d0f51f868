/*
 * Stores step 2B's selections: a tool-time filter, the selected process keys as strings, and the
 * column sort order with its direction. Its flow reads and writes these five values without
 * calling the StepCtrlConfig base.
 */
using Ralvero.Common.Data;
using EvlaTix.KaizenApp.Enums;
using GalleVio.KaizenApps;

namespace EvlaTix.KaizenApp.ShareConfig
{
    internal partial class Step2BCtrlConfig : StepCtrlConfig
    {
        public ToolTimeFilterType SelectedFilterType { get; set; }

        public ColumnSortType ColumnSortType { get; set; }

        public bool SortIsAscending { get; set; }

        private IniFlow<Step2BCtrlConfig> Flow
        {
            get
            {
                var f = new IniFlow<Step2BCtrlConfig>(this);
                f.Add(x => x.SelectedFilterType);
                f.Add(x => x.SelectedIProcessKeyStr, "");
                f.Add(x => x.SelectedProcessInfoKeyStr, "");
                // ColumnSortType aliases share values with its main members, so setting Time or
                // ProcessTime leaves the property holding the same value.
                f.Add(x => x.ColumnSortType);
                f.Add(x => x.SortIsAscending);
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }
    }

    partial class Step2BCtrlConfig
    {
        public string SelectedIProcessKeyStr { get; set; } = "";

        public string SelectedProcessInfoKeyStr { get; set; } = "";
    }
}
