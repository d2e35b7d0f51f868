using System.Collections.Generic;
using System.Drawing;
using Ralvero.Common.Data;

namespace GalleVio.TimeBasedMaintenance
{
    public static class ImpactLevelMixIn
    {
        /// <summary>The level's name (A to E; None: blank)</summary>
        public static string Name(this ImpactLevel level) => KeyValueAttribute.GetDictionary(level).ValueOrDefault("Name")?.ToString() ?? level.ToString();

        /// <summary>Every level but None, from the heaviest (A) to the lightest (E)</summary>
        public static List<ImpactLevel> GetAllWithoutNone() => new List<ImpactLevel> { ImpactLevel.A, ImpactLevel.B, ImpactLevel.C, ImpactLevel.D, ImpactLevel.E };

        public static bool IsAorB(this ImpactLevel level) => level == ImpactLevel.A || level == ImpactLevel.B;

        /// <summary>The level's colour in graphs: from red (A) to blue (E)</summary>
        public static Color GetGraphColor(this ImpactLevel level)
        {
            switch (level)
            {
                case ImpactLevel.A: return Color.Crimson;
                case ImpactLevel.B: return Color.DarkOrange;
                case ImpactLevel.C: return Color.Gold;
                case ImpactLevel.D: return Color.YellowGreen;
                case ImpactLevel.E: return Color.SteelBlue;
                default: return Color.Gray;
            }
        }
    }
}
