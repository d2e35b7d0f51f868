/*
 * Sort orders; OperatingRatio is another name for RunningRate (1).
 */
namespace GalleVio.Enums
{
    public enum SortType
    {
        Name = 0,
        RunningRate = 1,
        OperatingRatio = RunningRate,
    }
}
