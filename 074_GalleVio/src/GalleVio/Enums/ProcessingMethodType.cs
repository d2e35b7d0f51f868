/*
 * Processing methods stored as 0 to 9; None is 0, the default, and Other (1) is a separate value.
 */
namespace GalleVio.Enums
{
    public enum ProcessingMethodType
    {
        None = 0,
        Other = 1,
        ScrewCutter = 2,
        FeedPerRevProcessT = 3,
        FeedPerMinProcessT = 4,
        HighFeedSurfaceProcess = 5,
        SurfaceProcess = 6,
        TapProcess = 7,
        HighRotationHoleProcess = 8,
        LowRotationHoleProcess = 9,
    }
}
