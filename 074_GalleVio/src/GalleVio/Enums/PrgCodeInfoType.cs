/*
 * Program code info fields; PartsNo is another name for PartsNumber (1).
 */
namespace GalleVio.Enums
{
    public enum PrgCodeInfoType
    {
        PartsName = 0,
        PartsNumber = 1,
        PartsNo = PartsNumber,
        ProcessName = 2,
        Material = 3,
        HeatTreatmentSymbol = 4,
    }
}
