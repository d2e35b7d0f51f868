/*
 * Holds the preconditions for plotting an indicator threshold graph: which aggregate type to plot,
 * which value types to draw, and Y-axis limits. The Flow property saves and loads these values to
 * and from INI with defaults equal to the property initializers. Validate keeps the Y-axis minimum
 * from going above the maximum.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;
using GalleVio.McIndicators;

namespace EvlaTix.KMV.HistoryDataSearches
{
	/// <summary>
	/// 閾値グラフをプロットする前提条件
	/// </summary>
	public class McIndicatorGraphConfig : ConfigBase
	{
		/// <summary>指標値の集計種類(グラフプロット対象)</summary>
		public IndicatorAggregateType IndicatorGraphDataType { get; set; } =
			IndicatorAggregateType.All;

		/// <summary>プロットするグラフの種類</summary>
		public List<McIndicatorGraphValueType> GraphValueTypes { get; set; } =
			[McIndicatorGraphValueType.IndicatorValue, McIndicatorGraphValueType.NotifyUpper, McIndicatorGraphValueType.NotifyLower];

		/// <summary>Y軸の値範囲を自動で設定するか</summary>
		public bool YAxisIsAuto { get; set; } = true;

		/// <summary>Y軸の最大値</summary>
		public double YAxisMax { get; set; } = 100.0;

		/// <summary>Y軸の最小値</summary>
		public double YAxisMin { get; set; }

		/// <summary>
		/// Y軸の値範囲の制約
		/// </summary>
		public Range<double> YAxisValueRange => new Range<double>(
			min: -999_999_999.999,
			max: +999_999_999.999,
			step: +1E-3);

		/// <summary>
		/// プロット対象の指標値集計種類を取得
		/// </summary>
		public List<IndicatorAggregateType> GetTargetIndicatorDataList()
		{
			// All expands to the full list from IndicatorAggregateTypeMixIn.GetAll; any other
			// value gives a list with that one type.
			if (IndicatorGraphDataType == IndicatorAggregateType.All)
				return IndicatorAggregateTypeMixIn.GetAll();
			return [IndicatorGraphDataType];
		}

		/// <summary>INIファイル制御</summary>
		public IniFlow<McIndicatorGraphConfig> Flow
		{
			get
			{
				var ret = new IniFlow<McIndicatorGraphConfig>(this);
				// These defaults repeat the property initializers, so a missing INI key gives the
				// same value as a new instance.
				ret.Add(x => x.IndicatorGraphDataType, IndicatorAggregateType.All);
				ret.Add(x => x.GraphValueTypes, [McIndicatorGraphValueType.IndicatorValue, McIndicatorGraphValueType.NotifyUpper, McIndicatorGraphValueType.NotifyLower]);
                ret.Add(x => x.YAxisIsAuto, true);
                ret.Add(x => x.YAxisMin);
                ret.Add(x => x.YAxisMax, 100.0);
                return ret;
			}
		}

		/// <summary>iniファイルから読み込む</summary>
		/// <param name="ini">iniファイルの参照インスタンス</param>
		protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

		/// <summary>
		/// Writing passes all through unchanged to the flow.
		/// </summary>
		protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        /// <inheritdoc />
        public override void Validate()
        {
	        // An inverted range is fixed by raising the maximum: min 50 and max 10 become min 50
	        // and max 50.
	        if (YAxisMin > YAxisMax)
		        YAxisMax = YAxisMin;
        }
	}
}
