/*
 * Extension methods on KMLib.MachineInfo for the graph's machine filter. IsMatch checks six fields
 * of the graph state against the machine: Mc against Name, then LineName, Building, Factory,
 * Company and Country. A filter takes part only when it is non-blank, and comparisons ignore case,
 * so a blank filter accepts any machine. IsUnknown compares McId with AppValue.UnknownStr.
 */
using GalleVio;
using Ralvero.Common.Data;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast
{
    internal static class Extensions
    {
        /// <summary>
        /// 機械情報がグラフの絞り込み条件に一致するかを判定
        /// </summary>
        public static bool IsMatch(this KMLib.MachineInfo mc, AutoForecastGraphState state)
        {
            // The first non-blank filter that differs returns false; the order of the checks
            // changes nothing but which check fails first.
            if ((state.Mc.IsNullOrWhiteSpace().Not()) && state.Mc.EqualsIgnoreCase(mc.Name).Not())
            {
                return false;
            }
            if ((state.LineName.IsNullOrWhiteSpace().Not()) && state.LineName.EqualsIgnoreCase(mc.LineName).Not())
            {
                return false;
            }
            if ((state.Building.IsNullOrWhiteSpace().Not()) && state.Building.EqualsIgnoreCase(mc.Building).Not())
            {
                return false;
            }
            if ((state.Factory.IsNullOrWhiteSpace().Not()) && state.Factory.EqualsIgnoreCase(mc.Factory).Not())
            {
                return false;
            }
            if ((state.Company.IsNullOrWhiteSpace().Not()) && state.Company.EqualsIgnoreCase(mc.Company).Not())
            {
                return false;
            }
            if ((state.Country.IsNullOrWhiteSpace().Not()) && state.Country.EqualsIgnoreCase(mc.Country).Not())
            {
                return false;
            }

            // すべてTrue
            return true;
        }

        /// <summary>
        /// True only when the machine ID equals AppValue.UnknownStr exactly.
        /// </summary>
        public static bool IsUnknown(this KMLib.MachineInfo mc)
        {
            return mc.McId == AppValue.UnknownStr;
        }
    }
}
