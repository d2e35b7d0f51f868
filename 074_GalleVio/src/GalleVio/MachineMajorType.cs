namespace GalleVio
{
    /// <summary>
    /// Kind of a registered machine (the union of the kinds the callers name).
    /// </summary>
    public enum MachineMajorType
    {
        Unknown = 0,
        Undefined = 1,
        NotDefined = 2,
        MachiningCenter = 3,
        Machine = 4,
        Process = 5,
        GMAW = 6,
        ARCWELDER = 7,
        溶接ロボット = 8,
        搬送ロボット = 9,
        Exavator = 10,
        Ore_input = 11,
        LoggerLess = 12,
        All = 13,
        /// <summary>The kind the logger's cut force invalidation is kept on for (CutForceInvalidConfig)</summary>
        C1 = 14,
    }
}
