using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

#nullable enable

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast;

/// <summary> 自動生産負荷予測グラフの系列 </summary>
class AutoForecastGraphSeries
{
    /// <summary> X値リスト </summary>
    public List<double> XValues => Enumerable.Range(0, XLabels.Count).ToList(x => (double)x);

    /// <summary> 有効かどうか </summary>
    public bool IsValid => XLabels.Count > 0;

    /// <summary> 項目数 </summary>
    public int Count => XLabels.Count;

    /// <summary> Xラベル </summary>
    public List<string> XLabels { get; set; } = new();

    /// <summary> 生産計画工数系列 </summary>
    public List<double> ProcessTimeSeries { get; set; } = new();

    /// <summary> 生産数量系列 </summary>
    public List<double> QuantitySeries { get; set; } = new();

    /// <summary> 過負荷系列 </summary>
    public List<bool> OverloadSeries { get; set; } = new();

    /// <summary> 各項目のグラフ状態 </summary>
    public List<AutoForecastGraphState> Tags { get; set; } = new();

    /// <summary> 能力系列 </summary>
    public List<double> CapacitySeries { get; set; } = new();
}
