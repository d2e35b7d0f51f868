/*
 * Describes one row of the operating-indicator viewer's grid: each property is a column, and its
 * GridDisplay attribute sets column order, resource key, whether it is shown, whether it belongs
 * to the detail view, whether it sorts and what format it uses. StartDate is marked as the graph's
 * X axis and IndicatorValue as its Y axis, with negative values allowed. Enum and nullable fields
 * come in pairs: a hidden raw property, usually sortable, and a shown text property built from it,
 * with both sharing one ColumnOrder.
 */
using System;

using GalleVio.McIndicators;

namespace EvlaTix.KMV.DataSources
{
	/// <summary>
	/// 稼働指標ビュワー：グリッドの列クラス
	/// </summary>
	public class McIndicatorDataColumns : ColumnsBase, IMcColumns
	{
		#region 項目

		/// <summary>
		/// ID(DB用)更新用
		/// </summary>
		[GridDisplay(IsDetail = true, Resource= "ID", ColumnOrder = 1, IsDisplay = false)]
		public string Id { get; set; }

		/// <summary>
		/// 集計開始日時
		/// </summary>
		[GridDisplay(IsDetail = false, Resource= 1, ColumnOrder = 2, IsDisplay = true,
		IsSortEnable = true,
		Format = "yy/MM/dd HH:mm:ss")]
		[GraphDisplay(
			IsLineX = true//X軸に使用する
		)]
		public DateTime StartDate { get; set; }

		/// <summary>
		/// 集計終了日時
		/// </summary>
		[GridDisplay(IsDetail = false, Resource= 2, ColumnOrder = 3, IsDisplay = true,
		IsSortEnable = true,
		Format = "yy/MM/dd HH:mm:ss")]
		public DateTime EndDate { get; set; }

		/// <summary>
		/// 指標項目ID
		/// </summary>
		[GridDisplay(IsDetail = true, Resource= 3, ColumnOrder = 4, IsDisplay = false)]
		public string IndicatorId { get; set; } = "";

		/// <summary>
		/// 指標項目名
		/// </summary>
		[GridDisplay(IsDetail = false, Resource= 4, ColumnOrder = 5, IsDisplay = true, IsSortEnable = true)]
		public string IndicatorName { get; set; } = "";

		/// <summary>
		/// 指標ターゲットタイプ（IndicatorTargetType）
		/// </summary>
		[GridDisplay(IsDetail = true, Resource= 5, ColumnOrder = 6, IsDisplay = false, IsSortEnable = true)]
		public IndicatorTargetType TargetType { get; set; }

		/// <summary>
		/// 指標ターゲットタイプ名
		/// </summary>
		[GridDisplay(IsDetail = false, Resource= 6, ColumnOrder = 6, IsDisplay = true)]
		public string TargetTypeStr => TargetType.Name();

		/// <summary>
		/// 傾向名
		/// </summary>
		[GridDisplay(IsDetail = false, Resource= 7, ColumnOrder = 7, IsDisplay = true, IsSortEnable = true)]
		public string TrendName { get; set; }

		/// <summary>
		/// 指標値（集計結果）
		/// </summary>
		[GridDisplay(IsDetail = false, Resource= 8, ColumnOrder = 8, IsDisplay = true, IsSortEnable = true, Format = "#0.000")]
		[GraphDisplay(
			IsLineY = true,//Y軸に使用する
		IsSupportedMinusScale=true//値がマイナスのことが起こるのでy軸にマイナスの表示をできるようにする。
		)]
		public double IndicatorValue { get; set; }

		/// <summary>
		///対象設備ID（DB用）
		/// </summary>
		[GridDisplay(IsDetail = true, Resource= 9, ColumnOrder = 9, IsDisplay = false)]
		public string McId { get; set; }

		/// <summary>
		/// 国名
		/// </summary>
		[GridDisplay(IsDetail = false, Resource= 10, ColumnOrder = 10, IsDisplay = true, IsSortEnable = true)]
		public string Country { get; set; }

		/// <summary>
		/// 企業名
		/// </summary>
		[GridDisplay(IsDetail = false, Resource= 11, ColumnOrder = 11, IsDisplay = true, IsSortEnable = true)]
		public string Company { get; set; }

		/// <summary>
		/// 工場名
		/// </summary>
		[GridDisplay(IsDetail = false, Resource= 12, ColumnOrder = 12, IsDisplay = true, IsSortEnable = true)]
		public string Factory { get; set; }

		/// <summary>
		///建屋名
		/// </summary>
		[GridDisplay(IsDetail = false, Resource= 13, ColumnOrder = 13, IsDisplay = true, IsSortEnable = true)]
		public string Building { get; set; }

		/// <summary>
		/// ライン名
		/// </summary>
		[GridDisplay(IsDetail = false, Resource= 14, ColumnOrder = 14, IsDisplay = true, IsSortEnable = true)]
		public string LineName { get; set; }

		/// <summary>
		/// 設備名
		/// </summary>
		[GridDisplay(IsDetail = false, Resource= 15, ColumnOrder = 15, IsDisplay = true, IsSortEnable = true)]
		public string EquipmentName { get; set; }

		/// <summary>
		/// 加工集計方法（IndicatorAggregateType）
		/// </summary>
		[GridDisplay(IsDetail = true, Resource= 16, ColumnOrder = 16, IsDisplay = false, IsSortEnable = true)]
		public IndicatorAggregateType AggregateType { get; set; }

		/// <summary>
		/// 加工集計方法（IndicatorAggregateType）名
		/// </summary>
		[GridDisplay(IsDetail = false, Resource= 17, ColumnOrder = 16, IsDisplay = true)]
		public string AggregateTypeStr => AggregateType.Name();

		/// <summary>
		/// 部品番号
		/// </summary>
		[GridDisplay(IsDetail = false, Resource= 18, ColumnOrder = 17, IsDisplay = true, IsSortEnable = true)]
		public string PartsNum { get; set; } = "";

		/// <summary>
		/// 部品名
		/// </summary>
		[GridDisplay(IsDetail = false, Resource= 19, ColumnOrder = 18, IsDisplay = true, IsSortEnable = true)]
		public string PartsName { get; set; } = "";

		/// <summary>
		/// 工程名
		/// </summary>
		[GridDisplay(IsDetail = false, Resource= 20, ColumnOrder = 19, IsDisplay = true, IsSortEnable = true)]
		public string ProcessName { get; set; } = "";

		/// <summary>
		/// 主体/備品
		/// </summary>
		[GridDisplay(IsDetail = false, Resource= 21, ColumnOrder = 20, IsDisplay = true, IsSortEnable = true)]
		public string MainPrgName { get; set; } = "";

		/// <summary>
		/// 上側通知値
		/// </summary>
		[GridDisplay(IsDetail = true, Resource= 22, ColumnOrder = 21, IsDisplay = true, IsSortEnable = false)]
		public string NotifyUpperValueStr
		{
			// Builds the shown text for the upper notify value from NotifyUpperValue on every
			// read, so it has no setter and no stored state. The raw nullable property stays the
			// sortable one, since sorting this text would compare characters rather than numbers.
			get
			{
				// The null check must come first, because reading .Value on an empty double?
				// throws InvalidOperationException.
				if (NotifyUpperValue == null)
				{
					// A dash stands in for "no upper threshold set", so the cell is never blank.
					return "-";
				}
				// The "#0.000" pattern always gives three decimals and at least one integer digit:
				// 1.23456 becomes "1.235", 0.5 becomes "0.500" and -2 becomes "-2.000". The
				// decimal separator follows the current culture.
				return NotifyUpperValue.Value.ToString("#0.000");
			}
		}
		/// <summary>
		/// 上側通知値(null許容)
		/// </summary>
		[GridDisplay(IsDetail = true, Resource= 22, ColumnOrder = 21, IsDisplay = false, IsSortEnable = true)]
		public double? NotifyUpperValue { get; set; }

		/// <summary>
		/// 下側通知値
		/// </summary>
		[GridDisplay(IsDetail = true, Resource= 23, ColumnOrder = 22, IsDisplay = true, IsSortEnable = false)]
		public string NotifyLowerValueStr
		{
			// Mirrors NotifyUpperValueStr for the lower notify value, with the same null handling
			// and format, so both threshold columns read alike in the grid.
			get
			{
				// Guards the .Value access below, which would throw on a null value.
				if (NotifyLowerValue == null)
				{
					// A missing lower threshold shows as "-".
					return "-";
				}
				// For example, 12 becomes "12.000" and -0.0004 rounds to "-0.000".
				return NotifyLowerValue.Value.ToString("#0.000");
			}
		}
		/// <summary>
		/// 下側通知値(null許容)
		/// </summary>
		[GridDisplay(IsDetail = true, Resource= 23, ColumnOrder = 22, IsDisplay = false, IsSortEnable = true)]
		public double? NotifyLowerValue { get; set; }

		/// <summary>
		/// Explicit interface implementation: EquipmentType can be read only through an IMcColumns
		/// reference, is always an empty string for this row type, and has no GridDisplay
		/// attribute, so it defines no column.
		/// </summary>
		string IMcColumns.EquipmentType => "";

		#endregion

		#region コンバータ

		/// <summary>
		/// グラフ表示前の値取得前処理
		/// </summary>
		/// <param name="graphItemInfo">グラフで選択された項目情報</param>
		public override object BeforeGetGraphValue(GraphItemInfo graphItemInfo)
		{
			// Returns null whatever graph item is passed; graphItemInfo is not read.
			return null;
		}

		#endregion

	}
}
