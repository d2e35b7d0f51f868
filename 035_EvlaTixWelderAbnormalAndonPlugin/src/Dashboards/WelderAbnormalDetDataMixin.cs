/*
 * Extension methods that turn one WelderAbnormalDetData record into an X and a Y coordinate for a
 * given trend graph, using the dashboard's GraphValueTypes setting for each trend. For the current
 * and voltage trends, the setting picks the X axis (process end date or the set value) and Y is
 * fixed. For the load-current trend, X is always the date and the setting picks the Y value. Any
 * other trend type throws ArgumentOutOfRangeException.
 */
using Ralvero.Common.UI;
using EvlaTix.KMLib.Enums;
using EvlaTix.WelderAbnormalAndonPlugin.Enums;
using GalleVio.AzureDb;
using System;

namespace EvlaTix.WelderAbnormalAndonPlugin.Dashboards
{
    internal static class WelderAbnormalDetDataMixin
    {
        /// <summary>
        /// The dictionary indexer throws KeyNotFoundException when the trend type has no entry, so
        /// config must hold entries for the current and voltage types.
        /// </summary>
        public static double GetXValue(this WelderAbnormalDetData data, CutResultTrendType type, DashboardConfig config)
        {
            switch (type)
            {
                case CutResultTrendType.WelderAbnormalLvCurrent:
                    return config.GraphValueTypes[type] == GraphVariableValueType.Date ?
                            data.ProcessEndDate.DateTime.ToDblForTChart() :
                            data.SensAddSetCurrent;

                case CutResultTrendType.WelderAbnormalLvVolt:
                    return config.GraphValueTypes[type] == GraphVariableValueType.Date ?
                            data.ProcessEndDate.DateTime.ToDblForTChart() :
                            data.SetVolt;

                // The load-current trend always plots against the process end date and does not
                // read config here.
                case CutResultTrendType.WelderAbnormalLvLoadCurrent:
                    return data.ProcessEndDate.DateTime.ToDblForTChart();

                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        public static double GetYValue(this WelderAbnormalDetData data, CutResultTrendType type, DashboardConfig config)
        {
            switch (type)
            {
                // For current and voltage, Y ignores config and is always the averaged welder
                // current or voltage.
                case CutResultTrendType.WelderAbnormalLvCurrent:
                    return data.WelderCurrentAve;

                case CutResultTrendType.WelderAbnormalLvVolt:
                    return data.WelderVoltAve;

                case CutResultTrendType.WelderAbnormalLvLoadCurrent:
                    // Any setting other than LoadCurrentDiff, including Date, falls back to the
                    // load current average.
                    return config.GraphValueTypes[type] == GraphVariableValueType.LoadCurrentDiff ?
                            data.LoadCurrentDiff :
                            data.LoadCurrentAve;

                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }
    }
}
