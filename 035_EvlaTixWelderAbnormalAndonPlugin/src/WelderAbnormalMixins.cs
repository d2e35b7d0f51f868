using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using EvlaTix.KMLib.Enums;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.Enums;

namespace EvlaTix.WelderAbnormalAndonPlugin
{
    /// <summary>The abnormality levels of a detection row (texts from GalleVio's WelderAbnormalLvType strings)</summary>
    public static class WelderAbnormalLvTypeMixin
    {
        public static List<WelderAbnormalLvType> GetAll() =>
            new List<WelderAbnormalLvType> { WelderAbnormalLvType.Lv0, WelderAbnormalLvType.Lv1, WelderAbnormalLvType.Lv2, WelderAbnormalLvType.Lv3 };

        /// <summary>The levels an andon rule can count from</summary>
        public static List<WelderAbnormalLvType> ConfigList() => GetAll().Skip(1).ToList();

        /// <summary>The level as a value: texts 1 to 4</summary>
        public static string ValueName(this WelderAbnormalLvType type) => ResStr(1 + (int)type);

        /// <summary>The level as an andon rule's threshold ("this level or higher"): texts 5 to 7</summary>
        public static string ConfigName(this WelderAbnormalLvType type) => ResStr(4 + (int)type);

        static string ResStr(int no) => PipeApp.ResStr.Get(nameof(WelderAbnormalLvType), no);
    }

    /// <summary>A day's andon state of one trend, computed from the levels of its rows and the machine's rules</summary>
    public static class WelderAbnormalWarningTypeMixin
    {
        /// <summary>
        /// None without rows; Warning when at least WarningCount rows reach WarningLv, else Caution when at least
        /// CautionCount rows reach CautionLv, else Normal. A count of 0 turns its rule off.
        /// </summary>
        public static WelderAbnormalWarningType CalcWarningType(CutResultTrendType trendType, WelderAbnormalPreDetConfig config, List<WelderAbnormalLvType> values)
        {
            if (values.Count == 0) return WelderAbnormalWarningType.None;
            bool Reached(int count, WelderAbnormalLvType lv) => count > 0 && values.Count(x => x >= lv) >= count;
            if (Reached(config.WarningCountDict[trendType], config.WarningLvDict[trendType])) return WelderAbnormalWarningType.Warning;
            if (Reached(config.CautionCountDict[trendType], config.CautionLvDict[trendType])) return WelderAbnormalWarningType.Caution;
            return WelderAbnormalWarningType.Normal;
        }

        public static Color BackColor(this WelderAbnormalWarningType type)
        {
            switch (type)
            {
                case WelderAbnormalWarningType.Normal: return Color.ForestGreen;
                case WelderAbnormalWarningType.Caution: return Color.Yellow;
                case WelderAbnormalWarningType.Warning: return Color.Red;
                case WelderAbnormalWarningType.Orange: return Color.Orange;
                default: return Color.DarkGray;
            }
        }

        /// <summary>Texts 1 to 4: Normal, Caution, Warning, None</summary>
        public static string DisplayStr(this WelderAbnormalWarningType type)
        {
            var no = type == WelderAbnormalWarningType.Orange ? 2 : 1 + (int)type;
            return PipeApp.ResStr.Get(nameof(WelderAbnormalWarningType), no);
        }
    }
}
