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
        // Members the tool-life monitor (091) names: the life kinds a machine's tool life is counted in.
        CountValue = 7,
        CutCycleValue = 8,
        TimeValue = 9,
        MachiningTimeValue = 10,
        CutForce = 11,
        CutForceDist = 12,
        Part = 13,

        /// <summary>The FANUC tool management's life kinds: counted by the modal T or by the offset number</summary>
        ModalValue,
        OffsetValue,
    }

}
