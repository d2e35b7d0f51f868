/*
 * Two feed units, each reachable under several alias names that share its value and its Name text:
 * six names for per-minute (0, mm/min) and six for per-revolution (1, mm/rev).
 */
namespace GalleVio.ChipFragmentationPrgs
{
    public enum FeedUnitType
    {
        [Ralvero.Common.Data.KeyValue("Name", "mm/min")]
        PerMin = 0,
        [Ralvero.Common.Data.KeyValue("Name", "mm/min")]
        G01 = PerMin,
        [Ralvero.Common.Data.KeyValue("Name", "mm/min")]
        MillingFeed = PerMin,
        [Ralvero.Common.Data.KeyValue("Name", "mm/min")]
        mm_min = PerMin,
        [Ralvero.Common.Data.KeyValue("Name", "mm/min")]
        FeedPerMin = PerMin,
        [Ralvero.Common.Data.KeyValue("Name", "mm/min")]
        Miller = PerMin,

        /// <summary>
        /// Since all six names here are one value, turning 1 back into a name may give any of them;
        /// compare values rather than name strings.
        /// </summary>
        [Ralvero.Common.Data.KeyValue("Name", "mm/rev")]
        PerRev = 1,
        [Ralvero.Common.Data.KeyValue("Name", "mm/rev")]
        G99 = PerRev,
        [Ralvero.Common.Data.KeyValue("Name", "mm/rev")]
        LatheFeed = PerRev,
        [Ralvero.Common.Data.KeyValue("Name", "mm/rev")]
        mm_rev = PerRev,
        [Ralvero.Common.Data.KeyValue("Name", "mm/rev")]
        FeedPerSec = PerRev,
        [Ralvero.Common.Data.KeyValue("Name", "mm/rev")]
        Lathe = PerRev,
    }
}
