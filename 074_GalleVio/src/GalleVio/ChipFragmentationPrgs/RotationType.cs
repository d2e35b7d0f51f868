/*
 * Two rotation modes, 0 and 1, each reachable under many alias names; every alias repeats the Name
 * entry of its group, 1 for the first and 2 for the second.
 */
namespace GalleVio.ChipFragmentationPrgs
{
    public enum RotationType
    {
        [Ralvero.Common.Data.KeyValue("Name", 1)]
        Rpm = 0,
        [Ralvero.Common.Data.KeyValue("Name", 1)]
        G05 = Rpm,
        [Ralvero.Common.Data.KeyValue("Name", 1)]
        Machine = Rpm,
        [Ralvero.Common.Data.KeyValue("Name", 1)]
        S200 = Rpm,
        [Ralvero.Common.Data.KeyValue("Name", 1)]
        PerMin = Rpm,
        [Ralvero.Common.Data.KeyValue("Name", 1)]
        Fixed = Rpm,

        /// <summary>
        /// The second group starts here at 1; its PerRev alias belongs to this enum and is
        /// unrelated to FeedUnitType.PerRev, even though both equal 1.
        /// </summary>
        [Ralvero.Common.Data.KeyValue("Name", 2)]
        MPerMin = 1,
        [Ralvero.Common.Data.KeyValue("Name", 2)]
        G07 = MPerMin,
        [Ralvero.Common.Data.KeyValue("Name", 2)]
        Mot = MPerMin,
        [Ralvero.Common.Data.KeyValue("Name", 2)]
        M_Per_Min = MPerMin,
        [Ralvero.Common.Data.KeyValue("Name", 2)]
        Tool = MPerMin,
        [Ralvero.Common.Data.KeyValue("Name", 2)]
        CS = MPerMin,
        [Ralvero.Common.Data.KeyValue("Name", 2)]
        PerRev = MPerMin,
        [Ralvero.Common.Data.KeyValue("Name", 2)]
        Rotate = MPerMin,
    }
}
