namespace GalleVio.Enums
{
    /// <summary>
    /// The last member has no explicit value and takes 6, one after MacroValue_Register.
    /// </summary>
    public enum ToolChangeValueType
    {
        ProcessWorkNum = 0,
        ProcessTime = 1,
        WearDist = 2,
        Auto = 3,
        CutForceTotal = 4,
        MacroValue_Register = 5,
        CutForceDistanceIntegralValue,
    }
}
