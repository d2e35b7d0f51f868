namespace EvlaTix.AlarmAnalyzerPlugin
{
    /// <summary> Period length of the graph's buckets (AggregateIntervalMixIn, AggregateSeq). </summary>
    public enum AggregateInterval
    {
        Daily,
        Weekly,
        Monthly,
    }

    /// <summary> Cells of one alarm's column group in the grid (DgvClmAggChildTypeMixin, DgvSeq). </summary>
    public enum DgvClmAggChildType
    {
        AlarmMsg,
        AlarmNo,
        IncreaseRate,
        TotalCount,
        TotalTime,
    }

    /// <summary> Measures the top lists are ranked by (AlarmAggregateTypeMixIn, AggregateSeq). </summary>
    public enum AlarmAggregateType
    {
        CountIncreaseRate,
        TotalCount,
        TotalTime,
    }

    /// <summary> Order of the graph's legend (Config, AlarmAnalyzeSeq.GetGraphDatas). </summary>
    public enum AlarmLegendOrderType
    {
        AlarmNo,
        TotalCount,
    }
}
