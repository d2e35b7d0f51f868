namespace EvlaTix.AutomaticProductionLoadForecastPlugin
{
	/// <summary>
	/// Holds fixed values shared across the plugin; the display strings are read once from the
	/// plugin's resource table when the class is first used.
	/// </summary>
	static class AppValue
	{
		/// <summary>
		/// Looks up resource strings under the "AppValue" section, so the numbers here must match
		/// that section's entries.
		/// </summary>
		static string ResStr(int no) => ViewerPlugin.ResStr.Get("AppValue", no);

		/// <summary>
		/// Set unknown. 
		/// </summary>
		public static string UnknownStr { get; } = "unknown";

		/// <summary>
		/// Set unknown. 
		/// </summary>
		public static string UnknownDisplayStr { get; } = ResStr(1);

		/// <summary>
		/// Set unknown. 
		/// </summary>
		public static string UnknownDisplayStrForXLabel { get; } = ResStr(2);

		/// <summary>
		/// 過去月の表示数
		/// </summary>
		public static int PastMonthsSize { get; } = 12;

		/// <summary>
		/// 計画月の表示数
		/// </summary>
		public static int PlanMonthsSize { get; } = 12;
	}
}
