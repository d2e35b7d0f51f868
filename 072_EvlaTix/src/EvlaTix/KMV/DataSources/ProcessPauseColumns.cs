/*
 * Describes one process pause record as a row for grids and graphs. Each property's GridDisplay
 * attribute sets its resource number, column order, visibility, sortability, detail flag and
 * format, and GraphDisplayAttribute marks the graph roles it may take. Coded values such as pause
 * factor, run state, cutting roughness, torque presence and end type sit in hidden sortable
 * properties. Each is paired with a visible, unsortable ...Str property that rebuilds its text on
 * every read. The pause factor text comes from splitting the stored string on '|' and matching
 * each part against the pause reason comment tables.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using GalleVio.AzureDb;
using GalleVio.KaizenApps;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KMV.DataSources
{
	/// <summary>
	/// The parameterless constructor at the end sets nothing, so every property starts at its type
	/// default, for example SystemNo at 0.
	/// </summary>
	public class ProcessPauseColumns : ColumnsBase
	{
		/// <summary>
		/// The yy/MM/dd HH:mm:ss format shows a two-digit year and a 24-hour clock; the date is
		/// offered to graphs only as a line X value.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 1, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
		[GraphDisplayAttribute(IsLineX = true)]
		public DateTime StartDate { get; set; }

		[GridDisplay(IsDetail = false, Resource = 2, ColumnOrder = 2, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
		[GraphDisplayAttribute(IsLineX = true)]
		public DateTime EndDate { get; set; }

		/// <summary>
		/// Raw factor text, possibly several parts joined by '|'; it is hidden but sortable, while
		/// PauseFactorStr reuses resource 3 as the visible, unsortable column.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 3, ColumnOrder = 3, IsDisplay = false, IsSortEnable = true)]
		public string PauseFactor { get; set; }

		[GridDisplay(IsDetail = false, Resource = 3, ColumnOrder = 4, IsDisplay = true, IsSortEnable = false)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public string PauseFactorStr
		{
			get
			{
				// Each '|'-separated part is turned into a reason name by GetPauseFactorStr, and
				// the names go to JoinStr with ','. An empty PauseFactor gives one empty part,
				// which ends at the Unknown name unless some reason comment is itself empty.
				IEnumerable<string> items = PauseFactor.Split("|".ToCharArray()).Select(x => GetPauseFactorStr(x));
				return items.JoinStr(",");
			}
		}

		/// <summary>
		/// Three-decimal value; it is the only field here marked as a circle aggregate without also
		/// being a circle group.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 4, ColumnOrder = 5, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
		[GraphDisplayAttribute(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
		public double PauseTime { get; set; }

		[GridDisplay(IsDetail = false, Resource = 5, ColumnOrder = 6, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string Material { get; set; }

		[GridDisplay(IsDetail = false, Resource = 6, ColumnOrder = 7, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string HeatTreatmentSymbol { get; set; }

		[GridDisplay(IsDetail = false, Resource = 7, ColumnOrder = 8, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string WorkPartsName { get; set; }

		[GridDisplay(IsDetail = false, Resource = 8, ColumnOrder = 9, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string WorkPartsNo { get; set; }

		[GridDisplay(IsDetail = false, Resource = 9, ColumnOrder = 10, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public string WorkId { get; set; }

		/// <summary>
		/// Resource numbers do not follow column order: this one takes resource 40 at position 11.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 40, ColumnOrder = 11, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string ProcessName { get; set; }

		/// <summary>
		/// Nullable raw run state, hidden; RunStateStr shares resource 10 and passes the value,
		/// null included, to McAutoRunModeMixin.GetHistoryStr.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 10, ColumnOrder = 12, IsDisplay = false, IsSortEnable = true)]
		public int? RunState { get; set; }

		[GridDisplay(IsDetail = false, Resource = 10, ColumnOrder = 13, IsDisplay = true, IsSortEnable = false)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public string RunStateStr { get { return KMLib.McAutoRunModeMixin.GetHistoryStr(RunState); } }

		[GridDisplay(IsDetail = false, Resource = 11, ColumnOrder = 14, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string MainPrgNo { get; set; }

		[GridDisplay(IsDetail = false, Resource = 12, ColumnOrder = 15, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public string NowPrgNo { get; set; }

		[GridDisplay(IsDetail = false, Resource = 13, ColumnOrder = 16, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
		[GraphDisplayAttribute(IsLineX = true)]
		public DateTime? NowPrgUpdateDate { get; set; }

		/// <summary>
		/// These nullable override and tool values may serve as point axes, line axes, circle
		/// groups and circle aggregates.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 14, ColumnOrder = 17, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
		[GraphDisplayAttribute(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsCircleAggregate = true)]
		public double? CurrentMainAxisOverride { get; set; }

		[GridDisplay(IsDetail = false, Resource = 15, ColumnOrder = 18, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
		[GraphDisplayAttribute(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsCircleAggregate = true)]
		public double? CurrentFeedOverrideRate { get; set; }

		[GridDisplay(IsDetail = false, Resource = 16, ColumnOrder = 19, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public int? PrgRow { get; set; }

		[GridDisplay(IsDetail = false, Resource = 17, ColumnOrder = 20, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public string SeqNo { get; set; }

		[GridDisplay(IsDetail = false, Resource = 18, ColumnOrder = 21, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public int? ToolNo { get; set; }

		[GridDisplay(IsDetail = false, Resource = 19, ColumnOrder = 22, IsDisplay = false, IsSortEnable = true)]
		public int? CuttingRoughness { get; set; }

		/// <summary>
		/// Inside this namespace CommonColumns resolves to EvlaTix.KMV.DataSources.CommonColumns,
		/// not the Plugin class of the same name, which is in a namespace not imported here. To
		/// maps the nullable code through CuttingRoughnessStrings.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 19, ColumnOrder = 23, IsDisplay = true, IsSortEnable = false)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public string CuttingRoughnessStr { get { return CommonColumns.To(CuttingRoughness, CommonColumns.CuttingRoughnessStrings); } }

		[GridDisplay(IsDetail = false, Resource = 20, ColumnOrder = 24, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
		[GraphDisplayAttribute(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsCircleAggregate = true)]
		public double? ToolDiameter { get; set; }

		[GridDisplay(IsDetail = false, Resource = 21, ColumnOrder = 25, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public string ToolName { get; set; }

		[GridDisplay(IsDetail = false, Resource = 22, ColumnOrder = 26, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsCircleAggregate = true)]
		public int? CutterCount { get; set; }

		[GridDisplay(IsDetail = false, Resource = 23, ColumnOrder = 27, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
		[GraphDisplayAttribute(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleGroup = true, IsCircleAggregate = true)]
		public double? ToolLength { get; set; }

		[GridDisplay(IsDetail = false, Resource = 24, ColumnOrder = 28, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public string WorkerName { get; set; }

		/// <summary>
		/// Marked as a detail column, and unlike the location fields after it, it carries no
		/// GraphDisplayAttribute.
		/// </summary>
		[GridDisplay(IsDetail = true, Resource = 25, ColumnOrder = 29, IsDisplay = true, IsSortEnable = true)]
		public string McId { get; set; }

		[GridDisplay(IsDetail = false, Resource = 26, ColumnOrder = 30, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string Country { get; set; }

		[GridDisplay(IsDetail = false, Resource = 27, ColumnOrder = 31, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string Company { get; set; }

		[GridDisplay(IsDetail = false, Resource = 28, ColumnOrder = 32, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string Factory { get; set; }

		[GridDisplay(IsDetail = false, Resource = 29, ColumnOrder = 33, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string Building { get; set; }

		[GridDisplay(IsDetail = false, Resource = 30, ColumnOrder = 34, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string LineName { get; set; }

		[GridDisplay(IsDetail = false, Resource = 31, ColumnOrder = 35, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string EquipmentName { get; set; }

		/// <summary>
		/// EquipmentName, SystemNo and SystemNoStr all use column order 35. Unlike the other
		/// raw/text pairs, SystemNo and SystemNoStr use different resources, 44 and 45.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 44, ColumnOrder = 35, IsDisplay = false, IsSortEnable = true)]
		public int SystemNo { get; set; }

		/// <summary>
		/// A negative number shows as an empty cell: -1 gives "" while 2 gives "2".
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 45, ColumnOrder = 35, IsDisplay = true, IsSortEnable = false)]
		public string SystemNoStr { get { return SystemNo >= 0 ? SystemNo.ToString() : ""; } }

		[GridDisplay(IsDetail = false, Resource = 32, ColumnOrder = 36, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public string EquipmentType { get; set; }

		[GridDisplay(IsDetail = false, Resource = 33, ColumnOrder = 37, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public string MachineType { get; set; }

		[GridDisplay(IsDetail = false, Resource = 34, ColumnOrder = 38, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public string IpAddress { get; set; }

		[GridDisplay(IsDetail = false, Resource = 35, ColumnOrder = 39, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public string WirelessIpAddress { get; set; }

		[GridDisplay(IsDetail = false, Resource = 36, ColumnOrder = 40, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public string LoggerVersion { get; set; }

		[GridDisplay(IsDetail = false, Resource = 37, ColumnOrder = 41, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public string PcName { get; set; }

		[GridDisplay(IsDetail = false, Resource = 38, ColumnOrder = 42, IsDisplay = false, IsSortEnable = true)]
		public bool TorquePresence { get; set; }

		/// <summary>
		/// ToTF turns the flag into text, while the raw bool stays hidden under the same resource
		/// 38 for sorting.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 38, ColumnOrder = 43, IsDisplay = true, IsSortEnable = false)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public string TorquePresenceStr { get { return CommonColumns.ToTF(TorquePresence); } }

		[GridDisplay(IsDetail = false, Resource = 39, ColumnOrder = 44, IsDisplay = false, IsSortEnable = true)]
		public int ProcessEndType { get; set; }

		/// <summary>
		/// The end type code is mapped through CutEndTypeStrings, and the raw int stays hidden
		/// under resource 39.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 39, ColumnOrder = 45, IsDisplay = true, IsSortEnable = false)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public string ProcessEndTypeStr { get { return CommonColumns.To(ProcessEndType, CommonColumns.CutEndTypeStrings); } }

		/// <summary>
		/// Shares column order 4 with PauseFactorStr, cannot be sorted, and has both of its graph
		/// flags set to false.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 41, ColumnOrder = 4, IsDisplay = true, IsSortEnable = false)]
		[GraphDisplayAttribute(IsLineX = false, IsCircleGroup = false)]
		public string StopMCode { get; set; }

		/// <summary>
		/// Both worker-link values are detail columns with three decimals, limited to line X and
		/// circle-group graph roles.
		/// </summary>
		[GridDisplay(IsDetail = true, Resource = 42, ColumnOrder = 46, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public double WorkerLinkOperationalLoss { get; set; }

		[GridDisplay(IsDetail = true, Resource = 43, ColumnOrder = 47, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public double WorkerLinkWorkingTime { get; set; }

		/// <summary>
		/// Returns null whatever graph item is passed in.
		/// </summary>
		public override object BeforeGetGraphValue(GraphItemInfo graphItemInfo) { return null; }

		/// <summary>
		/// Maps one pause factor part to a reason name. Reasons are tried in the order
		/// GetAllwithoutNone gives them, and the first whose comment strings occur anywhere in the
		/// part, by substring match, supplies the name. The ':' check does not depend on the reason
		/// being tried, so it runs as soon as the first reason fails. If the part splits into two
		/// or more pieces and FromComment maps any piece to Other, the second piece is returned
		/// unchanged: for A:B where A maps to Other, the result is B.
		/// </summary>
		private string GetPauseFactorStr(string comment)
		{
            foreach (var i in PauseReasonsMixin.GetAllwithoutNone())
			{
				if (PauseReasonsMixin.Comments(i).Any(x => comment.Contains(x)))
				{
					return PauseReasonTypeMixin.Name(i);
				}
				string[] reasons = comment.Split(":".ToCharArray());
				if (reasons.Length >= 2)
				{
					if (reasons.Select(x => PauseReasonsMixin.FromComment(x)).Any(x => x == PauseReasons.Other))
					{
						return reasons[1];
					}
				}
			}
			// Also reached when GetAllwithoutNone yields no reasons.
			return PauseReasonTypeMixin.Name(PauseReasons.Unknown);
		}

		public ProcessPauseColumns() { }
	}
}
