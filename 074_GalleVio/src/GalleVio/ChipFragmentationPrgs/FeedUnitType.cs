namespace GalleVio.ChipFragmentationPrgs
{
    /// <summary>
    /// The Name attribute holds the unit label shown for each feed mode.
    /// </summary>
    public enum FeedUnitType
    {
        [Ralvero.Common.Data.KeyValue("Name", "mm/min")]
        PerMin = 0,
        G01 = PerMin,
        MillingFeed = PerMin,
        mm_min = PerMin,
        FeedPerMin = PerMin,

        [Ralvero.Common.Data.KeyValue("Name", "mm/rev")]
        PerRev = 1,
        G99 = PerRev,
        LatheFeed = PerRev,
        mm_rev = PerRev,
        FeedPerSec = PerRev,
    }
}
