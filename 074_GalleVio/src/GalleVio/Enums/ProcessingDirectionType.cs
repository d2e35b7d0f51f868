/*
 * Processing direction: None (0), XY (1) or Z (2).
 */
namespace GalleVio.Enums
{
    public enum ProcessingDirectionType
    {
        None = 0,
        XY = 1,
        Z = 2,
    }
}
