/*
 * Measured value kinds; the last three are counted on from Data001 (5), so they are 6, 7 and 8.
 */
namespace GalleVio.LoadViews
{
    public enum LoadMeasValueType
    {
        CutForce = 0,
        CutTorque = 1,
        RawData = 2,
        WelderCurrent = 3,
        LaserOutput = 4,
        Data001 = 5,

        TotalPower = LoadMeasValueType.Data001 + 1,
        LaserPower = LoadMeasValueType.Data001 + 2,
        ComprehensivePowerDerived = LoadMeasValueType.Data001 + 3,
    }
}
