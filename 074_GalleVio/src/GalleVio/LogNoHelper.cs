/*
 * Holds a shared sentinel, -1, for a log number that isn't valid.
 */
namespace GalleVio
{
    public static class LogNoHelper
    {
        public const int InvalidNo = -1;
    }
}
