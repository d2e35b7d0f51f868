/*
 * Two matching modes, Exact (0) and EndWith (1).
 */
namespace GalleVio.Enums
{
    public enum DataAttributeMatchingType
    {
        Exact = 0,
        EndWith = 1,
    }
}
