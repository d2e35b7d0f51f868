/*
 * Lists the ResultTrendSortMode values and gives each one's name, both read from one shared
 * EnumInfo.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
	internal static class ResultTrendSortModeMixIn
	{
		public static List<ResultTrendSortMode> GetAll() { return Info.GetAll(); }
		public static string Name(this ResultTrendSortMode mode) { return Info[mode].GetName(); }
		/// <summary>
		/// Built once when the class is initialized, then shared by GetAll and Name.
		/// </summary>
		private static EnumInfo<ResultTrendSortMode> Info { get; } = new EnumInfo<ResultTrendSortMode>(ViewerPlugin.ResStr, nameof(DetailResultPage));
	}
}
