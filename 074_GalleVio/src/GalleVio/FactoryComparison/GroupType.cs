namespace GalleVio.FactoryComparison
{
    /// <summary>
    /// Values 0 to 3 group by place, 4 to 6 by period; Company was added at 7 outside that order.
    /// </summary>
    public enum GroupType
    {
        Factory = 0,
        Building = 1,
        Line = 2,
        Machine = 3,

        Day = 4,
        Week = 5,
        Month = 6,

        Company = 7,

        /// <summary>As GraphGroupType only: the graph shows the groups of GroupType, not periods</summary>
        AggregateType = 8,
    }
}
