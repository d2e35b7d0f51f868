
namespace GalleVio
{
    /// <summary>
    /// 加工状態
    /// </summary>
    public enum ProcessType
    {
        /// <summary>
        /// None is explicitly -1, so default(ProcessType) is Finishing (0), not None. Set None
        /// explicitly when no state applies.
        /// </summary>
        None = -1,
        INVALID = None,
        Finishing = 0,
        SemiFinishing,
        Roughing,
        /// <summary>The tool catalogue's name for None</summary>
        Unknown = None,
        Undefined = None,
    }
}
