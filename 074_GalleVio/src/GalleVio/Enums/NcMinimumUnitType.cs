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
    }
}
