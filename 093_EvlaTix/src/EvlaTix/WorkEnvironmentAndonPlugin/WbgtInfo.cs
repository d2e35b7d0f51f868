/*
 * Holds one timed reading of temperature, humidity and WBGT, together with display strings for
 * each. Values default to NaN and Level to Unknown. The four-argument constructor derives Level
 * from the WBGT value through WbgtLevelMixIn.GetLevel, but setting WbgtValue through its property
 * later does not update Level.
 */
using Ralvero.Common.Data;
using System;

namespace EvlaTix.WorkEnvironmentAndonPlugin
{
	internal class WbgtInfo
	{
		#region properties

		public TimeSpan Time { get; set; }
		public float TempValue { get; set; } = float.NaN;
		public float HumiValue { get; set; } = float.NaN;
		public float WbgtValue { get; set; } = float.NaN;
		public WbgtLevel Level { get; set; } = WbgtLevel.Unknown;

		#endregion


		#region string

		/// <summary>
		/// Values for which IsValue is true are rounded to whole numbers (27.6 becomes "28");
		/// otherwise "--" is shown, which WbgtMarker places where two digits would be.
		/// </summary>
		public string TempStr => TempValue.IsValue() ? string.Format("{0:0}", TempValue) : "--";
		public string HumiStr => HumiValue.IsValue() ? string.Format("{0:0}", HumiValue) : "--";
		public string WbgtStr => WbgtValue.IsValue() ? string.Format("{0:0}", WbgtValue) : "--";
		/// <summary>
		/// The unit text comes from WbgtTrendTypeMixIn.Unit and is appended with no separator.
		/// </summary>
		public string TempAndUnitStr => TempStr + WbgtTrendTypeMixIn.Unit(WbgtTrendType.Temperature);
		public string HumiAndUnitStr => HumiStr + WbgtTrendTypeMixIn.Unit(WbgtTrendType.Humidity);
		public string WbgtAndUnitStr => WbgtStr + WbgtTrendTypeMixIn.Unit(WbgtTrendType.Wbgt);

		#endregion


		#region constructor

		public WbgtInfo() { }
		public WbgtInfo(TimeSpan time, float temp, float humi, float wbgt)
		{
			Time = time;
			TempValue = temp;
			HumiValue = humi;
			WbgtValue = wbgt;
			Level = WbgtLevelMixIn.GetLevel(wbgt);
		}

		#endregion
	}
}
