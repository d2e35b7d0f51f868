/*
 * Adds up production quantity and planned process time per machine and month, then turns the
 * totals into graph series: either a monthly timeline or a breakdown by location groups. Callers
 * feed values through Add, which merges entries that share a machine and month, and then call
 * CreateSeries with a graph state, whose result replaces Series. Each x-axis point carries a
 * derived state in Tags, and its values are the sums over every stored item matching that state.
 * Capacity and overload come from each machine's daily capacity times a fixed 20 operating days.
 */
using EvlaTix.KMLib;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;
using Ralvero.Common.Data;
using GalleVio;

#nullable enable

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast;

/// <summary> 自動生産負荷予測グラフの生成元 </summary>
class AutoForecastGraphSource
{
    /// <summary> マシン情報リスト </summary>
    private readonly List<MachineInfo> _MachineInfos;
    /// <summary> 開始月 </summary>
    private readonly YearMonth _SpanStart;
    /// <summary> 当月 </summary>
    private readonly YearMonth _ThisMonth;
    /// <summary> アイテムリスト </summary>
    private readonly List<DataItem> _DataItems = new();
    /// <summary> 稼働日数 </summary>
    private readonly int _OperatingDaysPerMonth = 20;
    /// <summary> 年月サイズ </summary>
    private readonly int _YearMonthSize = AppValue.PastMonthsSize + AppValue.PlanMonthsSize;

    /// <summary> グラフ系列 </summary>
    public AutoForecastGraphSeries Series { get; private set; } = new();

    /// <summary>
    /// _SpanStart is PastMonthsSize months before thisMonth and is the first point of the monthly
    /// axis.
    /// </summary>
    public AutoForecastGraphSource(YearMonth thisMonth, IList<MachineInfo>? machineInfos = null)
    {
        _ThisMonth = thisMonth;
        _SpanStart = thisMonth.AddMonths(-1 * AppValue.PastMonthsSize);
        // The input is copied into a new list, so appending the extra entry below leaves the
        // caller's list unchanged.
        _MachineInfos = new List<MachineInfo>(machineInfos ?? Enumerable.Empty<MachineInfo>());
        // An extra entry whose ID, country and company all equal the unknown marker is appended,
        // so Add also accepts data recorded under that ID.
        _MachineInfos.Add(new MachineInfo() { McId = AppValue.UnknownStr, Country = AppValue.UnknownStr, Company = AppValue.UnknownStr, IsMyCompany = false });
    }

    /// <summary> アイテムを追加します </summary>
    [MethodImpl(MethodImplOptions.Synchronized)]
    public void Add(string mcId, YearMonth yearMonth, double quantity, double processTime)
    {
        // Runs under a lock on this instance because of the Synchronized attribute; IDs not among
        // the known machines are dropped without notice.
        var mcInfo = _MachineInfos.FirstOrDefault(x => x.McId == mcId);
        if (mcInfo is null)
        {
            return;
        }

        // There is at most one item per machine and month, and repeats are summed: adding (5, 2.0)
        // and then (3, 1.5) for the same pair yields quantity 8 and process time 3.5.
        var item = _DataItems.FirstOrDefault(x => x.MachineInfo == mcInfo && x.YearMonth == yearMonth);
        if (item is null)
        {
            _DataItems.Add(new(mcInfo, yearMonth, new(quantity, processTime)));
        }
        else
        {
            item.GraphValue.Add(quantity, processTime);
        }
    }

    /// <summary> 内部管理用のデータアイテム </summary>
    private class DataItem
    {
        /// <summary> コンストラクタ </summary>
        public DataItem(MachineInfo machineInfo, YearMonth yearMonth, GraphValue graphValue)
        {
            MachineInfo = machineInfo;
            YearMonth = yearMonth;
            GraphValue = graphValue;
        }

        /// <summary> マシン情報を取得します </summary>
        public MachineInfo MachineInfo { get; }

        /// <summary> 年月を取得します </summary>
        public YearMonth YearMonth { get; }

        /// <summary> グラフ値を取得します </summary>
        public GraphValue GraphValue { get; }

        /// <summary> 指定されたグラフの状態とマッチするかどうか </summary>
        public bool IsMatch(AutoForecastGraphState state)
        {
            // The machine must pass the state's filter; a default YearMonth in the state accepts
            // any month, otherwise the months must be equal.
            if (MachineInfo.IsMatch(state).Not()) { return false; }
            return state.YearMonth == default || YearMonth == state.YearMonth;
        }
    }

    /// <summary> グラフ値 </summary>
    private class GraphValue
    {
        /// <summary> コンストラクタ </summary>
        public GraphValue(double quantity, double processTime)
        {
            Quantity = quantity;
            ProcessTime = processTime;
        }

        /// <summary> 生産数量 </summary>
        public double Quantity { get; private set; }

        /// <summary> 生産計画工数 </summary>
        public double ProcessTime { get; private set; }

        /// <summary> 値を追加します </summary>
        public void Add(double quantity, double processTime)
        {
            Quantity += quantity;
            ProcessTime += processTime;
        }
    }

    /// <summary> 次に使用するグラフの状態を作成します </summary>
    public List<AutoForecastGraphState> CreateNextMcStates(AutoForecastGraphState state)
    {
        // Only the derived states are returned; the labels built alongside them are discarded.
        var mcList = _MachineInfos.Where(x => x.IsMatch(state)).ToList();
        var (states, labels) = CreateMcFilterTags(state, mcList);
        return states;
    }

    /// <summary> シリーズを作成します </summary>
    public void CreateSeries(AutoForecastGraphState state)
    {
        var series = new AutoForecastGraphSeries();
        var mcList = _MachineInfos.Where(x => x.IsMatch(state)).ToList();

        // Monthly mode gives one point per month starting at _SpanStart; with 12 past and 6 plan
        // months, for example, the axis has 18 points starting 12 months back.
        if (state.GraphType == AutoForecastGraphType.Monthly)
        {
            for (var i = 0; i < _YearMonthSize; i++)
            {
                var x = _SpanStart.AddMonths(i);
                series.Tags.Add(state.CreateNextState(x));
                series.XLabels.Add(x.ToStringInTwoLines());
            }
        }
        else
        {
            //フィルタに整形されたマシンリスト
            var (filteredStates, labels) = CreateMcFilterTags(state, mcList);
            series.Tags.AddRange(filteredStates);
            series.XLabels.AddRange(labels);
        }

        foreach (var nextState in series.Tags)
        {
            //対象に該当するアイテムを取り出す
            var items= _DataItems.Where(x => x.IsMatch(nextState)).ToList();

            // Totals are sums over all matching items, so a point with no matching items gets 0
            // for process time, quantity and capacity.
            series.ProcessTimeSeries.Add(items.Select(x=>x.GraphValue).Sum(x=>x.ProcessTime));
            series.QuantitySeries.Add(items.Select(x=>x.GraphValue).Sum(x=>x.Quantity));

            //マシン別のProcessTime及びQuantityが0以外の場合のみ対象に入れた能力情報によるsum値
            var capacity = items.Where(x=>x.GraphValue.ProcessTime>0 || x.GraphValue.Quantity>0).Select(x => x.MachineInfo.McId).Distinct().Select(x =>
                (_MachineInfos.FirstOrDefault(y => y.McId.Equals(x))?.ProcessCapacity ?? 0)*_OperatingDaysPerMonth).Sum();
            // Each machine with nonzero activity counts once, even across several months: two such
            // machines with daily capacity 8 and 6 give (8 + 6) * 20 = 280.
            series.CapacitySeries.Add(capacity);
            
            // A point is flagged when any matching item from the current month onward exceeds its
            // own machine's monthly capacity; past months and machines with capacity 0 or less
            // never flag. With capacity 8 the limit is 160, so a process time of 170 flags.
            series.OverloadSeries.Add(items.Any(x =>
                    x.YearMonth >= _ThisMonth
                    && x.MachineInfo.ProcessCapacity > 0 
                    && x.GraphValue.ProcessTime > x.MachineInfo.ProcessCapacity*_OperatingDaysPerMonth));
        }

        // The new series replaces the previous one as a whole once all its lists are filled.
        Series = series;
    }


    /// <summary> マシンリストから整形したヘッダー項目(フィルタ)を作成します </summary>
    private static (List<AutoForecastGraphState>,List<string>) CreateMcFilterTags(AutoForecastGraphState state, List<MachineInfo> targetMcs)
    {
        // Without a filter, points are location groups rather than the next finer attribute.
        if (state.FilterType == ForecastGraphFilterType.None)
        {
            return CreateNoneTags(state, targetMcs);
        }
        

        // Each filter level groups by the next finer attribute: the Factory filter groups by
        // building, Building by line name, and LineName by machine name.
        static string KeySelector(MachineInfo x, ForecastGraphFilterType type) => type switch
        {
            ForecastGraphFilterType.Factory => x.Building,
            ForecastGraphFilterType.Building => x.LineName,
            ForecastGraphFilterType.LineName => x.Name,
            _ => $"this is error"
        };

        var labels = new List<string>();
        var states = new List<AutoForecastGraphState>();
        // GroupBy keeps the order in which keys first appear, so the axis follows the machine
        // list's order, and states and labels stay index-aligned.
        foreach (var (key,_) in targetMcs.GroupBy(x => KeySelector(x, state.FilterType)))
        {
            states.Add(state.CreateNextState(key));
            labels.Add(key);
        }

        return (states, labels);
    }

    /// <summary> グラフの種類がNoneの場合の作成 </summary>
    private static (List<AutoForecastGraphState>, List<string>) CreateNoneTags(AutoForecastGraphState state, List<MachineInfo> targetMcs)
    {
        // Own-company machines are split down to factory, while other companies are grouped only
        // by country and company.
        var myCompany = targetMcs.Where(x => x.IsMyCompany)
            .GroupBy(mc => new
            {
                mc.Country,
                mc.Company,
                mc.Factory
            });
        var otherCompany = targetMcs.Where(x => x.IsMyCompany.Not() && x.IsUnknown().Not())
            .GroupBy(mc => new
            {
                mc.Country,
                mc.Company
            });
        var unknowns = targetMcs.Where(x => x.IsUnknown())
            .GroupBy(mc => new
            {
                mc.Country,
                mc.Company,
                mc.Factory
            });
        
        var labels = new List<string>();
        var states = new List<AutoForecastGraphState>();

        labels = new List<string>();
        foreach (var (data, _) in myCompany)
        {
            states.Add(state.CreateNextState(data.Country,data.Company,data.Factory));
            labels.Add(data.Country + "\n" + data.Company + "\n" + data.Factory);
        }
        
        // States for other companies pass an empty factory, and their labels omit it.
        foreach (var (data, _) in otherCompany)
        {
            states.Add(state.CreateNextState(data.Country,data.Company,""));
            labels.Add(data.Country + "\n" + data.Company);
        }
        
        // Every unknown group gets the same display label, whatever its country, company or
        // factory.
        foreach (var (data, _) in unknowns)
        {
            states.Add(state.CreateNextState(data.Country,data.Company,data.Factory));
            labels.Add(AppValue.UnknownDisplayStrForXLabel);
        }

        return (states, labels);
    }
}
