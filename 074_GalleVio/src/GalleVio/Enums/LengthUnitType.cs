/*
 * Three length units; the six names after MicroMeter all alias Mill (0).
 */
namespace GalleVio.Enums
{
    public enum LengthUnitType
    {
        Mill = 0,

        Inch = 1,

        MicroMeter = 2,

        Millimeter = Mill,
        Metric = Mill,
        MILLMETER = Mill,
        Mm = Mill,
        M = Mill,
        mm = Mill,
    }
}
