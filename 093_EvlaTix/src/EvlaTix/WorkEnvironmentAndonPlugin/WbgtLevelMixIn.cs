/*
 * Maps a WBGT reading to a heat level, and each level to a localised name and to display colours.
 * Names are looked up through an EnumInfo built on ViewerPlugin.ResStr with the prefix
 * "WbgtHeatIndex".
 */
using Ralvero.Common.Data;
using System.Collections.Generic;
using System.Drawing;

namespace EvlaTix.WorkEnvironmentAndonPlugin
{
	internal static class WbgtLevelMixIn
	{
		private static EnumInfo<WbgtLevel> Info { get; } = new EnumInfo<WbgtLevel>(ViewerPlugin.ResStr, "WbgtHeatIndex");
		public static List<WbgtLevel> GetAll()
		{
			return Info.GetAll();
		}

		public static string Name(this WbgtLevel level)
		{
			return Info[level].GetName();
		}

		public static Color BackColor(this WbgtLevel level)
		{
			switch (level)
			{
				case WbgtLevel.Unknown: return Color.FromArgb(128, 128, 128);
				case WbgtLevel.Danger: return Color.FromArgb(255, 0, 0);
				case WbgtLevel.HighAlert: return Color.FromArgb(243, 112, 32);
				case WbgtLevel.Alert: return Color.FromArgb(255, 255, 0);
				case WbgtLevel.Caution: return Color.FromArgb(163, 208, 254);
				// Any level not listed above is drawn with a transparent background.
				default: return Color.Transparent;
			}
		}

		public static Color ForeColor(this WbgtLevel level)
		{
			// The foreground colour is derived from the background colour through BackToFore, so
			// the two always change together.
			return level.BackColor().BackToFore();
		}

		public static WbgtLevel GetLevel(float wbgtValue)
		{
			if (float.IsNaN(wbgtValue)) return WbgtLevel.Unknown;
			// Thresholds are checked from highest to lowest, and the first match wins. For
			// example, 30.9 is below 31 but at least 28, so it becomes HighAlert; 24.9 falls
			// through to Caution.
			if (wbgtValue >= 31f) return WbgtLevel.Danger;
			if (wbgtValue >= 28f) return WbgtLevel.HighAlert;
			if (wbgtValue >= 25f) return WbgtLevel.Alert;
			return WbgtLevel.Caution;
		}
	}
}
