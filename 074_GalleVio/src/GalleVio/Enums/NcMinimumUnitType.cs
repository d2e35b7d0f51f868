namespace GalleVio.Enums
{
    /// <summary>
    /// None is 0, so an unset value reads as no minimum unit.
    /// </summary>
    public enum NcMinimumUnitType
    {
        None = 0,

        IS_A = 1,

        IS_B = 2,

        IS_C = 3,

        IS_D = 4,

        IS_E = 5,

        /// <summary>The FANUC NC's least input increments (its parameters' bits, NcMinimumUnitBitsInfo)</summary>
        Step_0_001_mm,
        Step_0_0001_mm,
        Step_0_0001_inch,
        Step_0_00005_inch_100,
        Step_0_000005_inch_10,
    }
}
