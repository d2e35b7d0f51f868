/*
 * Stores step 3's welder alarm view settings: which item to display, which column to sort by, and
 * the sort direction. The second partial declaration lists every value of both nested enums and
 * turns each into a caption from the Step3WelderAlarmCtrlConfig resource table. The DisplayItem
 * sort column has no caption of its own and borrows the caption of the item currently displayed.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KaizenApp.ShareConfig
{
    internal partial class Step3WelderAlarmCtrlConfig : StepCtrlConfig
    {
        public enum ColSortItemType
        {
            DisplayItem,
            JobNo,
        }
        public enum DisplayItemType
        {
            AlarmCount,
            StopTime,
        }

        public DisplayItemType DisplayItem { get; set; }

        public ColSortItemType ColSortItem { get; set; }

        public bool ColSortIsAscending { get; set; }

        private IniFlow<Step3WelderAlarmCtrlConfig> Flow
        {
            get
            {
                var f = new IniFlow<Step3WelderAlarmCtrlConfig>(this);
                f.Add(x => x.DisplayItem);
                f.Add(x => x.ColSortItem);
                f.Add(x => x.ColSortIsAscending);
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
}

namespace EvlaTix.KaizenApp.ShareConfig
{
    partial class Step3WelderAlarmCtrlConfig
    {
        /// <summary>
        /// Each instance builds its own lists. Enum.GetValues orders them by underlying value, here
        /// AlarmCount then StopTime, and DisplayItem then JobNo.
        /// </summary>
        public List<DisplayItemType> AllDisplayItemTypes { get; } = Enum.GetValues(typeof(DisplayItemType)).Cast<DisplayItemType>().ToList();
        public List<ColSortItemType> AllColSortItemTypes { get; } = Enum.GetValues(typeof(ColSortItemType)).Cast<ColSortItemType>().ToList();
        public string ToName(DisplayItemType type)
        {
            switch (type)
            {
                case DisplayItemType.StopTime:
                    return ResStr(2);
                case DisplayItemType.AlarmCount:
                    return ResStr(1);
                default:
                    return "";
            }
        }

        /// <summary>
        /// With DisplayItem set to StopTime, ColSortItemType.DisplayItem yields resource 2;
        /// switching DisplayItem to AlarmCount changes it to resource 1. JobNo always reads
        /// resource 3, and undeclared values give an empty string.
        /// </summary>
        public string ToName(ColSortItemType type)
        {
            switch (type)
            {
                case ColSortItemType.DisplayItem:
                    return ToName(DisplayItem);
                case ColSortItemType.JobNo:
                    return ResStr(3);
                default:
                    return "";
            }
        }

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(
                nameof(Step3WelderAlarmCtrlConfig),
                no
            );
        }
    }
}
