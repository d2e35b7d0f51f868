namespace GalleVio.ChipFragmentationPrgs
{
    /// <summary>
    /// The Name attribute holds the unit label shown for each feed mode.
    /// </summary>
    public enum FeedUnitType
    {
        [Ralvero.Common.Data.KeyValue("Name", "mm/min")]
        PerMin = 0,

        [Ralvero.Common.Data.KeyValue("Name", "mm/rev")]
        PerRev = 1,
    }
}
