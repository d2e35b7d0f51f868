/*
 * Maps a welder abnormal level to a graph color, reusing the matching warning type's back color
 * for Red, Yellow and Orange, so graphs and warnings share colors.
 */
using System.Drawing;
using GalleVio.AzureDb;
using GalleVio.Enums;

namespace EvlaTix.WelderAbnormalAndonPlugin.Controls
{
	public static class WelderAbnormalLvTypeMixin2
	{
		public static Color GraphColor(this WelderAbnormalLvType type)
		{
			switch (type)
			{
				case WelderAbnormalLvType.Red:
					return WelderAbnormalWarningType.Red.BackColor();

				// Green has no warning-type counterpart here and uses a fixed color.
				case WelderAbnormalLvType.Green:
					return Color.ForestGreen;

				case WelderAbnormalLvType.Yellow:
					return WelderAbnormalWarningType.Yellow.BackColor();

				case WelderAbnormalLvType.Orange:
					return WelderAbnormalWarningType.Orange.BackColor();

				// Any other value, such as an undefined cast, throws rather than getting a
				// fallback color.
				default:
					throw new System.ArgumentOutOfRangeException(nameof(type), type, null);
			}
		}
	}
}
