namespace GalleVio.ChipFragmentationPrgs
{
    /// <summary>
    /// Rpm is 0 and MPerMin is 1; the numbers are fixed by explicit assignment.
    /// </summary>
    public enum RotationType
    {
        [Ralvero.Common.Data.KeyValue("Name", 1)]
        Rpm = 0,
        G05 = Rpm,
        Machine = Rpm,
        S200 = Rpm,

        [Ralvero.Common.Data.KeyValue("Name", 2)]
        MPerMin = 1,
        G07 = MPerMin,
        Mot = MPerMin,
        M_Per_Min = MPerMin,
        Tool = MPerMin,
        CS = MPerMin,
    }
}
