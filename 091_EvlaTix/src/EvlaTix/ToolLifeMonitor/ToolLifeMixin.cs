using GalleVio.SqlServerModel;

namespace EvlaTix.ToolLifeMonitor
{
    static class ToolLifeMixin
    {
        /// <summary>
        /// What a tool is sorted by: its number (numerically where it is a number), or its life (the used percentage, or
        /// the used value when the life is shown as values)
        /// </summary>
        public static double GetSortItem(this ToolLife toolLife, ToolSortItem sortItem, bool lifeIsPercent = true)
        {
            if (sortItem == ToolSortItem.ToolNo) return double.TryParse(toolLife.ToolNo, out var no) ? no : double.MaxValue;
            if (sortItem == ToolSortItem.Remain) return toolLife.DisplayRemToolLifeValue;
            return lifeIsPercent ? toolLife.DisplayLifePercent : toolLife.DisplayLifeValue;
        }
    }
}
