/*
 * Defines one process-history row for the process list and its graphs. Every public property
 * carries a GridDisplayAttribute (Resource number, ColumnOrder, format, detail or hidden flags),
 * and most also carry a GraphDisplayAttribute. Only the two numeric properties, DataNo and
 * DataValue, are marked as point X/Y, line Y and circle aggregate values; dates and text fields
 * are marked as line X or circle grouping, and most text fields also as labels.
 * IProcessColumns.ProcessBeginDate is implemented explicitly and returns StartDate, so both names
 * read the same value. EquipmentType, DataNo, DataName and DataValue all carry ColumnOrder 19.
 */
using System;
using EvlaTix.KMV.DataSources;

namespace EvlaTix.KMV.Columns
{
	/// <summary>
	/// 工程リストに表示する情報を定義する
	/// </summary>
	public class ProcessRecordColumns : ColumnsBase, IProcessColumns, IMcColumns
	{
		/// <summary>
		/// 【IProcessColumns.ProcessBeginDate】
		/// </summary>
		DateTime IProcessColumns.ProcessBeginDate
			=> StartDate;

		#region ImcColumns

		/// <summary>
		/// 【IMcColumns.Id】
		/// </summary>
		[GridDisplayAttribute(IsDetail = false, Resource = "", IsDisplay = false)]
		public string Id { get; set; }

		/// <summary>
		/// 【IMcColumns.StartDate】
		/// </summary>
		[GridDisplayAttribute(IsDetail = false, Resource = 1, Format = "yy/MM/dd HH:mm:ss")]
		[GraphDisplayAttribute(IsLineX = true)]
		public DateTime StartDate { get; set; }

		/// <summary>
		/// 【IMcColumns.EndDate】
		/// </summary>
		[GridDisplayAttribute(IsDetail = false, Resource = 2, ColumnOrder = 2, Format = "yy/MM/dd HH:mm:ss")]
		[GraphDisplayAttribute(IsLineX = true)]
		public DateTime EndDate { get; set; }

		/// <summary>
		/// 【IMcColumns.WorkPartsNo】
		/// </summary>
		[GridDisplayAttribute(IsDetail = false, Resource = 3, ColumnOrder = 3)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string WorkPartsNo { get; set; }

		/// <summary>
		/// 【IMcColumns.WorkPartsName】
		/// </summary>
		[GridDisplayAttribute(IsDetail = false, Resource = 4, ColumnOrder = 4)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string WorkPartsName { get; set; }

		/// <summary>
		/// 【IMcColumns.ProcessName】
		/// </summary>
		[GridDisplayAttribute(IsDetail = false, Resource = 5, ColumnOrder = 5)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string ProcessName { get; set; }

		/// <summary>
		/// 【IMcColumns.WorkId】
		/// </summary>
		[GridDisplayAttribute(IsDetail = false, Resource = 6, ColumnOrder = 10)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public string WorkId { get; set; }

		/// <summary>
		/// 【IMcColumns.MainPrgNo】
		/// </summary>
		[GridDisplayAttribute(IsDetail = false, Resource = 7, ColumnOrder = 11)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string MainPrgNo { get; set; }

		/// <summary>
		/// 【IMcColumns.McId】
		/// </summary>
		[GridDisplayAttribute(IsDetail = true, Resource = 8, ColumnOrder = 12)]
		public string McId { get; set; }

		/// <summary>
		/// 【IMcColumns.Country】
		/// </summary>
		[GridDisplayAttribute(IsDetail = false, Resource = 9, ColumnOrder = 13)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string Country { get; set; }

		/// <summary>
		/// 【IMcColumns.Company】
		/// </summary>
		[GridDisplayAttribute(IsDetail = false, Resource = 10, ColumnOrder = 14)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string Company { get; set; }

		/// <summary>
		/// 【IMcColumns.Factory】
		/// </summary>
		[GridDisplayAttribute(IsDetail = false, Resource = 11, ColumnOrder = 15)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string Factory { get; set; }

		#region 機械情報

		/// <summary>
		/// 【IMcColumns.Building】
		/// </summary>
		[GridDisplayAttribute(IsDetail = false, Resource = 12, ColumnOrder = 16)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string Building { get; set; }

		/// <summary>
		/// 【IMcColumns.LineName】
		/// </summary>
		[GridDisplayAttribute(IsDetail = false, Resource = 13, ColumnOrder = 17)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string LineName { get; set; }

		/// <summary>
		/// 【IMcColumns.EquipmentName】
		/// </summary>
		[GridDisplayAttribute(IsDetail = false, Resource = 14, ColumnOrder = 18)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string EquipmentName { get; set; }

		/// <summary>
		/// 【IMcColumns.EquipmentType】
		/// </summary>
		[GridDisplayAttribute(IsDetail = true, Resource = 15, ColumnOrder = 19, IsDisplay = false)]
		public string EquipmentType { get; set; }

		#endregion

		#region 履歴情報

		/// <summary>
		/// 【IMcColumns.DataNo】
		/// </summary>
		[GridDisplayAttribute(IsDetail = false, Resource = 16, ColumnOrder = 19)]
		[GraphDisplayAttribute(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
		public int DataNo { get; set; }

		/// <summary>
		/// 【IMcColumns.DataName】
		/// </summary>
		[GridDisplayAttribute(IsDetail = false, Resource = 17, ColumnOrder = 19)]
		[GraphDisplayAttribute(IsLineX = true, IsCircleGroup = true)]
		public string DataName { get; set; }

		/// <summary>
		/// 【IMcColumns.DataValue】
		/// </summary>
		[GridDisplayAttribute(IsDetail = false, Resource = 18, ColumnOrder = 19)]
		[GraphDisplayAttribute(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
		public double DataValue { get; set; }

		#endregion

		#endregion

		/// <summary>
		/// Returns null for every graphItemInfo without reading it, and it is the class's only
		/// behaviour. All other members are plain auto-properties with no initialisers. In an unset
		/// row the string fields are therefore null rather than empty, unlike the empty-string
		/// defaults in ConsumableChangeColumns and UnusualPcOffColumns, and dates and numbers hold
		/// their type defaults.
		/// </summary>
		public override Object BeforeGetGraphValue(GraphItemInfo graphItemInfo)
			=> null;
	}
}
