/*
 * A process key that reports whether it is invalid or the last one, and gives a string form.
 */
namespace GalleVio.KaizenApps.Graph2Bs
{
    public interface IProcessKey
    {
        bool IsInvalid { get; }
        bool IsLastKey { get; }
        string GetStr();
    }
}
