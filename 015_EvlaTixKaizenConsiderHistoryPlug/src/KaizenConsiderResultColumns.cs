/*
 * Defines the grid row model for kaizen consider history. A local GridDisplayAttribute resolves
 * header resources through the plugin's resource strings. Each property's attribute sets its
 * header resource, column order, visibility, freezing, alignment and format. Several values appear
 * twice, once raw and once formatted as text. GetInfos reads these attributes into display info,
 * GetInfosForColumnVisibles drops the formatted date column, and Convert builds a row from a
 * KaizenConsiderResult.
 */
#region GridDisplayAttribute_declaration

using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMV.DataSources;
using GalleVio.AzureDb;
using GalleVio.KaizenApps;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KaizenConsiderHistoryPlugin
{
	/// <summary>
	/// Overrides ResString so that the Resource numbers in the attributes below are looked up in
	/// ViewerPlugin.ResStr.
	/// </summary>
	public sealed class GridDisplayAttribute : GridDisplayAttributeBase
	{
		protected override ResString ResString => ViewerPlugin.ResStr;
	}
}
#endregion

namespace EvlaTix.KaizenConsiderHistoryPlugin
{
	/// <summary>
	/// Raw and formatted pairs share a ColumnOrder with opposite IsDetail flags. For example,
	/// PotentialItemType is order 14, detail and hidden, while PotentialItemTypeStr is order 14,
	/// not detail and shown.
	/// </summary>
	public class KaizenConsiderResultColumns
	{
		/// <summary>
		/// Text form of ConsideredDate. It is frozen, and GetInfosForColumnVisibles leaves it out.
		/// </summary>
		[GridDisplay(IsDetail = true, Resource = 1, ColumnOrder = 1, IsDisplay = true, IsFrozen = true)]
		public string ConsideredDateStr => ConsideredDate.ToYYMMDD_HHMMSS();

		/// <summary>
		/// The non-detail date column formats the DateTime with this pattern instead of using
		/// ConsideredDateStr.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 2, ColumnOrder = 1, IsDisplay = true, IsFrozen = true, Format = "yy/MM/dd HH:mm:ss")]
		public DateTime ConsideredDate { get; set; }

		[GridDisplay(IsDetail = true, Resource = "ID", ColumnOrder = 2, IsDisplay = false, IsFrozen = false)]
		public string Id { get; set; }

		[GridDisplay(IsDetail = true, Resource = 3, ColumnOrder = 3, IsDisplay = false, IsFrozen = false)]
		public string McId { get; set; }

		[GridDisplay(IsDetail = false, Resource = 4, ColumnOrder = 4, IsDisplay = true, IsFrozen = false)]
		public string Country { get; set; }

		[GridDisplay(IsDetail = false, Resource = 5, ColumnOrder = 5, IsDisplay = true, IsFrozen = false)]
		public string Company { get; set; }

		[GridDisplay(IsDetail = false, Resource = 6, ColumnOrder = 6, IsDisplay = true, IsFrozen = false)]
		public string Factory { get; set; }

		[GridDisplay(IsDetail = false, Resource = 7, ColumnOrder = 7, IsDisplay = true, IsFrozen = false)]
		public string Building { get; set; }

		[GridDisplay(IsDetail = false, Resource = 8, ColumnOrder = 8, IsDisplay = true, IsFrozen = false)]
		public string LineName { get; set; }

		[GridDisplay(IsDetail = false, Resource = 9, ColumnOrder = 9, IsDisplay = true, IsFrozen = false)]
		public string MachineryName { get; set; }

		[GridDisplay(IsDetail = false, Resource = 10, ColumnOrder = 9, IsDisplay = true, IsFrozen = false)]
		public string PartsNum { get; set; } = "";

		[GridDisplay(IsDetail = true, Resource = 11, ColumnOrder = 10, IsDisplay = false, IsFrozen = false)]
		public string PartsName { get; set; } = "";

		[GridDisplay(IsDetail = false, Resource = 12, ColumnOrder = 11, IsDisplay = true, IsFrozen = false)]
		public string ProcessName { get; set; } = "";

		[GridDisplay(IsDetail = false, Resource = 13, ColumnOrder = 12, IsDisplay = true, IsFrozen = false)]
		public string MainPrgName { get; set; } = "";

		[GridDisplay(IsDetail = false, Resource = 14, ColumnOrder = 13, IsDisplay = true, IsFrozen = false)]
		public string ToolNo { get; set; } = "";

		[GridDisplay(IsDetail = true, Resource = 15, ColumnOrder = 14, IsDisplay = false, IsFrozen = false)]
		public PotentialItemType PotentialItemType { get; set; }

		/// <summary>
		/// Read-only text computed from PotentialItemType, so it follows whatever value that
		/// property holds.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 16, ColumnOrder = 14, IsDisplay = true, IsFrozen = false)]
		public string PotentialItemTypeStr => PotentialItemTypeMixIn.Name(PotentialItemType);

		[GridDisplay(IsDetail = false, Resource = 17, ColumnOrder = 15, IsDisplay = true, IsFrozen = false, IsRight = true, Format = "#0.0")]
		public double ImpPotential { get; set; }

		[GridDisplay(IsDetail = true, Resource = 18, ColumnOrder = 16, IsDisplay = false, IsFrozen = false)]
		public ConsiderResultType ConsiderResultType { get; set; }

		[GridDisplay(IsDetail = false, Resource = 19, ColumnOrder = 16, IsDisplay = true, IsFrozen = false, IsCenter = true)]
		public string ConsiderResultTypeStr => ConsiderResultTypeMixIn.Name(ConsiderResultType);

		[GridDisplay(IsDetail = false, Resource = 20, ColumnOrder = 17, IsDisplay = true, IsFrozen = false, IsRight = true, Format = "#0.0")]
		public double ImpPerformance { get; set; }

		[GridDisplay(IsDetail = true, Resource = 21, ColumnOrder = 18, IsDisplay = false, IsFrozen = false)]
		public bool IsLatestResult { get; set; }

		/// <summary>
		/// Shows resource string 23 when IsLatestResult is true and an empty string otherwise.
		/// GraphData.Init sets the same-named flag on KaizenConsiderResult.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 22, ColumnOrder = 18, IsDisplay = true, IsFrozen = false, IsCenter = true)]
		public string IsLatestResultStr => IsLatestResult ? ResStr(23) : "";

		[GridDisplay(IsDetail = false, Resource = 24, ColumnOrder = 19, IsDisplay = true, IsFrozen = false)]
		public string Remarks { get; set; } = "";

		public static List<GridDisplayInfo> GetInfos()
		{
			// When Service is null, the length unit passed on is null.
			return GridDisplayInfo.GetDisplayColumns(typeof(KaizenConsiderResultColumns), ViewerPluginBase.Program.Viewer.Service?.AccountLengthUnit);
		}

		public static List<GridDisplayInfo> GetInfosForColumnVisibles()
		{
			// Removes the ConsideredDateStr column, so it never appears in the visibility list.
			return GetInfos().Where(x => x.DisplayProperty != nameof(ConsideredDateStr)).ToList();
		}

		public static KaizenConsiderResultColumns Convert(KaizenConsiderResult result)
		{
			// The Str properties are computed from the row's own fields, so they need no source
			// value.
			return NameBasedConverter.Clone<KaizenConsiderResultColumns>(result);
		}
		/// <summary>
		/// Looks up numbered strings under the KaizenConsiderResultColumns section of the plugin
		/// resources.
		/// </summary>
		private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(KaizenConsiderResultColumns), no);
	}
}
