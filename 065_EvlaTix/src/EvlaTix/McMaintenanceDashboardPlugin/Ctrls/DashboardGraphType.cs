using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.McMaintenanceDashboardPlugin.Ctrls
{
    /// <summary>
    /// The dashboard's graphs: per fiscal year, the breakdowns, repair costs and man-hours stacked by impact level,
    /// and the MTBF, MTTR and availability over all impact levels or over A and B only
    /// </summary>
    public enum DashboardGraphType
    {
        AccidentCountByImpact,
        RepairMoneyByImpact,
        ActualManHoursByImpact,
        MtbfAllImpact,
        MttrAllImpact,
        AvailabilityAllImpact,
        MtbfOnlyImpactAandB,
        MttrOnlyImpactAandB,
        AvailabilityOnlyImpactAandB,
    }

    public static class DashboardGraphTypeMixIn
    {
        /// <summary>Every graph, in the order the dashboard shows them</summary>
        public static List<DashboardGraphType> GetAll() => Enum.GetValues(typeof(DashboardGraphType)).Cast<DashboardGraphType>().ToList();

        /// <summary>The graph's title</summary>
        public static string GetName(this DashboardGraphType type) => ResStr(1 + (int)type);

        /// <summary>The graph's value name (its axis title), with its unit when asked; the costs' unit is their currency</summary>
        public static string GetShortName(this DashboardGraphType type, bool withUnit = false)
        {
            switch (type)
            {
                case DashboardGraphType.AccidentCountByImpact: return ResStr(10);
                case DashboardGraphType.RepairMoneyByImpact: return ResStr(11);
                case DashboardGraphType.ActualManHoursByImpact: return ResStr(12) + (withUnit ? " [h]" : "");
                case DashboardGraphType.MtbfAllImpact:
                case DashboardGraphType.MtbfOnlyImpactAandB: return ResStr(13) + (withUnit ? " [d]" : "");
                case DashboardGraphType.MttrAllImpact:
                case DashboardGraphType.MttrOnlyImpactAandB: return ResStr(14) + (withUnit ? " [d]" : "");
                default: return ResStr(15) + (withUnit ? " [%]" : "");
            }
        }

        /// <summary>The values per impact level stand stacked in bars; the reliability figures are lines</summary>
        public static bool IsStackBarGraph(this DashboardGraphType type) =>
            type == DashboardGraphType.AccidentCountByImpact || type == DashboardGraphType.RepairMoneyByImpact || type == DashboardGraphType.ActualManHoursByImpact;

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(DashBoardGraphCtrl), no);
    }
}
