/*
 * Extension methods on ForecastGraphFilterType for moving a forecast graph filter through the
 * levels None, Factory, Building and LineName. GetDownType and GetUpType step one level and stay
 * put at the bottom and top, while CanDrillDown and CanDrillUp report whether such a step would
 * change the level. Name gives each level's display text from the plugin's resource strings, and
 * any value outside the four levels makes Name and both step methods throw.
 */
namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast
{
    internal static class ForecastGraphFilterTypeMixin
    {
        /// <summary>
        /// False only at None, the top level, where GetUpType returns None again.
        /// </summary>
        public static bool CanDrillUp(this ForecastGraphFilterType type)
            => !type.Equals(ForecastGraphFilterType.None);

        /// <summary>
        /// False only at LineName, the lowest level, where GetDownType returns LineName again.
        /// </summary>
        public static bool CanDrillDown(this ForecastGraphFilterType type)
            => !type.Equals(ForecastGraphFilterType.LineName);
        
        public static string Name(this ForecastGraphFilterType type)
        {
            // Resource numbers 1 to 4 follow the level order from None to LineName.
            switch (type)
            {
                case ForecastGraphFilterType.None:
                    return ResStr(1);
                case ForecastGraphFilterType.Factory:
                    return ResStr(2);
                case ForecastGraphFilterType.Building:
                    return ResStr(3);
                case ForecastGraphFilterType.LineName:
                    return ResStr(4);
                default:
                    throw new System.ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        public static ForecastGraphFilterType GetDownType(this ForecastGraphFilterType type)
        {
            switch (type)
            {
                case ForecastGraphFilterType.None:
                    return ForecastGraphFilterType.Factory;
                case ForecastGraphFilterType.Factory:
                    return ForecastGraphFilterType.Building;
                case ForecastGraphFilterType.Building:
                    return ForecastGraphFilterType.LineName;
                case ForecastGraphFilterType.LineName:
                    // LineName is the bottom level, so drilling down from it leaves the level
                    // unchanged.
                    return ForecastGraphFilterType.LineName;
                default:
                    throw new System.ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }
        
        public static ForecastGraphFilterType GetUpType(this ForecastGraphFilterType type)
        {
            switch (type)
            {
                case ForecastGraphFilterType.None:
                    // None is the top level, so stepping up repeatedly ends there, e.g. Building
                    // to Factory to None to None.
                    return ForecastGraphFilterType.None;
                case ForecastGraphFilterType.Factory:
                    return ForecastGraphFilterType.None;
                case ForecastGraphFilterType.Building:
                    return ForecastGraphFilterType.Factory;
                case ForecastGraphFilterType.LineName:
                    return ForecastGraphFilterType.Building;
                default:
                    throw new System.ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("ForecastGraphFilterType", no);
        }
    }
}
