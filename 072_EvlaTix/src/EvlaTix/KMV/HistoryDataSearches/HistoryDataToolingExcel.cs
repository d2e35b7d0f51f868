/*
 * Exports tooling history rows to an Excel file by copying them into ToolingList objects and
 * passing them to ToolExcel with a label picked by the current language.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMV.DataSources;
using GalleVio.AzureDb;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KMV.HistoryDataSearches
{
	public static class HistoryDataToolingExcel
	{
		/// <summary>
		/// Label used when the language is "JP"; RemoveWPipe is applied on every read.
		/// </summary>
		private static string JpStr => "||日本語||".RemoveWPipe();
		private static string EnStr => "English";

		public static void OutPutExcel(string path, IList<ColumnsBase> data, ICancellationPending cancel)
		{
			// Cancellation is checked only once, so a later request cannot stop the export.
			if (cancel.CancellationPending)
				return;
			// Cast throws if any row is not ToolingColumns.
			var listItems = data.Cast<ToolingColumns>().Select(Ralvero.Common.Data.NameBasedConverter.Clone<ToolingList>).ToList();
			new ToolExcel(null, Program.DbManager.ToolInfos).ExportDwhLoggerTools(path, listItems.Cast<LoggerTool>().ToList(), false, Ralvero.Common.ResString.Language.Equals("JP") ? JpStr : EnStr, listItems, false);
		}
	}
}
