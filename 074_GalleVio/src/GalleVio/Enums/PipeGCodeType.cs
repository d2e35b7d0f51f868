/*
 * G-code kinds A, B and C, with None placed last as 3, so a default value is A.
 */
namespace GalleVio.Enums
{
    public enum PipeGCodeType
    {
        A = 0,

        B = 1,

        C = 2,

        None = 3,
    }
}
